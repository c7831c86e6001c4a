Partial Class frmKal1Sondy
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtLitry As System.Windows.Forms.TextBox
    Friend WithEvents lblWYSmm As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents btnDodajPunktPomiaru As System.Windows.Forms.Button
    Friend WithEvents btnKoniec As System.Windows.Forms.Button
    Friend WithEvents btnKalibruj As System.Windows.Forms.Button
    Friend WithEvents btnCzysc As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents sbr As System.Windows.Forms.StatusBar
    Friend WithEvents sbpComNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpSettings As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLitry As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMAX As System.Windows.Forms.TextBox
    Friend WithEvents txtRejestracja As System.Windows.Forms.TextBox
    Friend WithEvents btnPomoc As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBAK As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBAK_2 As System.Windows.Forms.TextBox
    Friend WithEvents rdKalibracja1bak As System.Windows.Forms.RadioButton
    Friend WithEvents rdKalibracja2bak As System.Windows.Forms.RadioButton
    Friend WithEvents btnLitry As System.Windows.Forms.Button
    Friend WithEvents btnPlik As System.Windows.Forms.Button
    Friend WithEvents btnPobierzZPlikuDoTabeli As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmKal1Sondy))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblWYSmm = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtLitry = New System.Windows.Forms.TextBox
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.btnDodajPunktPomiaru = New System.Windows.Forms.Button
        Me.btnKalibruj = New System.Windows.Forms.Button
        Me.btnCzysc = New System.Windows.Forms.Button
        Me.btnKoniec = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.sbr = New System.Windows.Forms.StatusBar
        Me.sbpComNo = New System.Windows.Forms.StatusBarPanel
        Me.sbpSettings = New System.Windows.Forms.StatusBarPanel
        Me.sbpStatus = New System.Windows.Forms.StatusBarPanel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblLitry = New System.Windows.Forms.Label
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtMAX = New System.Windows.Forms.TextBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.txtRejestracja = New System.Windows.Forms.TextBox
        Me.btnPomoc = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.txtBAK = New System.Windows.Forms.TextBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.txtBAK_2 = New System.Windows.Forms.TextBox
        Me.rdKalibracja1bak = New System.Windows.Forms.RadioButton
        Me.rdKalibracja2bak = New System.Windows.Forms.RadioButton
        Me.btnLitry = New System.Windows.Forms.Button
        Me.btnPlik = New System.Windows.Forms.Button
        Me.btnPobierzZPlikuDoTabeli = New System.Windows.Forms.Button
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.sbpComNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(235, Byte), CType(234, Byte), CType(216, Byte))
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.GroupBox3.Location = New System.Drawing.Point(5, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(260, 56)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(30, 17)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(200, 28)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(4, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(460, 23)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "UWAGA KALIBRACJA SONDY TYLKO METODĄ UPUSTU"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(235, Byte), CType(234, Byte), CType(216, Byte))
        Me.GroupBox1.Controls.Add(Me.lblWYSmm)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(192, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(270, 166)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(468, 73)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Wysokość słupa cieczy (odczyt co 1 s.)"
        '
        'lblWYSmm
        '
        Me.lblWYSmm.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblWYSmm.ForeColor = System.Drawing.Color.Red
        Me.lblWYSmm.Location = New System.Drawing.Point(9, 18)
        Me.lblWYSmm.Name = "lblWYSmm"
        Me.lblWYSmm.Size = New System.Drawing.Size(450, 50)
        Me.lblWYSmm.TabIndex = 0
        Me.lblWYSmm.Text = "666,6 mm"
        Me.lblWYSmm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(235, Byte), CType(234, Byte), CType(216, Byte))
        Me.GroupBox2.Controls.Add(Me.txtLitry)
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(192, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(270, 250)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(244, 76)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Ilość litrów upustu"
        '
        'txtLitry
        '
        Me.txtLitry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLitry.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtLitry.ForeColor = System.Drawing.Color.Teal
        Me.txtLitry.Location = New System.Drawing.Point(35, 19)
        Me.txtLitry.MaxLength = 4
        Me.txtLitry.Name = "txtLitry"
        Me.txtLitry.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLitry.Size = New System.Drawing.Size(175, 50)
        Me.txtLitry.TabIndex = 0
        Me.txtLitry.Text = ""
        Me.txtLitry.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListView1
        '
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView1.Location = New System.Drawing.Point(5, 60)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(260, 334)
        Me.ListView1.TabIndex = 23
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'btnDodajPunktPomiaru
        '
        Me.btnDodajPunktPomiaru.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnDodajPunktPomiaru.Location = New System.Drawing.Point(520, 296)
        Me.btnDodajPunktPomiaru.Name = "btnDodajPunktPomiaru"
        Me.btnDodajPunktPomiaru.Size = New System.Drawing.Size(218, 30)
        Me.btnDodajPunktPomiaru.TabIndex = 33
        Me.btnDodajPunktPomiaru.Text = "Dodaj punkt pomiaru"
        '
        'btnKalibruj
        '
        Me.btnKalibruj.Enabled = False
        Me.btnKalibruj.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnKalibruj.ForeColor = System.Drawing.Color.Red
        Me.btnKalibruj.Location = New System.Drawing.Point(544, 405)
        Me.btnKalibruj.Name = "btnKalibruj"
        Me.btnKalibruj.Size = New System.Drawing.Size(80, 34)
        Me.btnKalibruj.TabIndex = 25
        Me.btnKalibruj.Text = "Kalibruj"
        '
        'btnCzysc
        '
        Me.btnCzysc.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCzysc.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnCzysc.Location = New System.Drawing.Point(6, 405)
        Me.btnCzysc.Name = "btnCzysc"
        Me.btnCzysc.Size = New System.Drawing.Size(260, 34)
        Me.btnCzysc.TabIndex = 26
        Me.btnCzysc.Text = "Czyść tabelę"
        '
        'btnKoniec
        '
        Me.btnKoniec.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnKoniec.Location = New System.Drawing.Point(648, 405)
        Me.btnKoniec.Name = "btnKoniec"
        Me.btnKoniec.Size = New System.Drawing.Size(80, 34)
        Me.btnKoniec.TabIndex = 27
        Me.btnKoniec.Text = "Koniec"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'sbr
        '
        Me.sbr.Location = New System.Drawing.Point(0, 454)
        Me.sbr.Name = "sbr"
        Me.sbr.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpComNo, Me.sbpSettings, Me.sbpStatus})
        Me.sbr.ShowPanels = True
        Me.sbr.Size = New System.Drawing.Size(744, 22)
        Me.sbr.TabIndex = 28
        Me.sbr.Text = "StatusBar1"
        '
        'sbpSettings
        '
        Me.sbpSettings.Width = 300
        '
        'sbpStatus
        '
        Me.sbpStatus.Width = 500
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(235, Byte), CType(234, Byte), CType(216, Byte))
        Me.GroupBox4.Controls.Add(Me.lblLitry)
        Me.GroupBox4.Enabled = False
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(192, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(590, 167)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(146, 73)
        Me.GroupBox4.TabIndex = 29
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Ilość litrów"
        Me.GroupBox4.Visible = False
        '
        'lblLitry
        '
        Me.lblLitry.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblLitry.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(192, Byte))
        Me.lblLitry.Location = New System.Drawing.Point(8, 18)
        Me.lblLitry.Name = "lblLitry"
        Me.lblLitry.Size = New System.Drawing.Size(131, 50)
        Me.lblLitry.TabIndex = 0
        Me.lblLitry.Text = "9999 l"
        Me.lblLitry.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.FromArgb(CType(235, Byte), CType(234, Byte), CType(216, Byte))
        Me.GroupBox5.Controls.Add(Me.txtMAX)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(192, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(271, 56)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(79, 60)
        Me.GroupBox5.TabIndex = 30
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Wart. MAX"
        '
        'txtMAX
        '
        Me.txtMAX.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtMAX.Location = New System.Drawing.Point(9, 23)
        Me.txtMAX.MaxLength = 3
        Me.txtMAX.Name = "txtMAX"
        Me.txtMAX.Size = New System.Drawing.Size(61, 24)
        Me.txtMAX.TabIndex = 0
        Me.txtMAX.Text = ""
        Me.txtMAX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.FromArgb(CType(235, Byte), CType(234, Byte), CType(216, Byte))
        Me.GroupBox6.Controls.Add(Me.txtRejestracja)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(192, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(353, 56)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(139, 60)
        Me.GroupBox6.TabIndex = 31
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Nr rej. Samochodu"
        '
        'txtRejestracja
        '
        Me.txtRejestracja.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtRejestracja.Location = New System.Drawing.Point(6, 23)
        Me.txtRejestracja.MaxLength = 7
        Me.txtRejestracja.Name = "txtRejestracja"
        Me.txtRejestracja.Size = New System.Drawing.Size(126, 24)
        Me.txtRejestracja.TabIndex = 0
        Me.txtRejestracja.Text = ""
        Me.txtRejestracja.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPomoc
        '
        Me.btnPomoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnPomoc.ForeColor = System.Drawing.Color.MediumBlue
        Me.btnPomoc.Location = New System.Drawing.Point(298, 405)
        Me.btnPomoc.Name = "btnPomoc"
        Me.btnPomoc.Size = New System.Drawing.Size(80, 34)
        Me.btnPomoc.TabIndex = 50
        Me.btnPomoc.Text = "POMOC"
        Me.btnPomoc.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.FromArgb(CType(235, Byte), CType(234, Byte), CType(216, Byte))
        Me.GroupBox7.Controls.Add(Me.txtBAK)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(192, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(494, 56)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(122, 60)
        Me.GroupBox7.TabIndex = 32
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Poj. baku bieżącego"
        '
        'txtBAK
        '
        Me.txtBAK.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtBAK.Location = New System.Drawing.Point(19, 23)
        Me.txtBAK.MaxLength = 4
        Me.txtBAK.Name = "txtBAK"
        Me.txtBAK.Size = New System.Drawing.Size(84, 24)
        Me.txtBAK.TabIndex = 1
        Me.txtBAK.Text = ""
        Me.txtBAK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.FromArgb(CType(235, Byte), CType(234, Byte), CType(216, Byte))
        Me.GroupBox8.Controls.Add(Me.Label1)
        Me.GroupBox8.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(192, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(270, 0)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(468, 56)
        Me.GroupBox8.TabIndex = 51
        Me.GroupBox8.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.FromArgb(CType(235, Byte), CType(234, Byte), CType(216, Byte))
        Me.GroupBox9.Controls.Add(Me.txtBAK_2)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.GroupBox9.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(192, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(621, 56)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(116, 60)
        Me.GroupBox9.TabIndex = 52
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Poj. baku drugiego"
        '
        'txtBAK_2
        '
        Me.txtBAK_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtBAK_2.Location = New System.Drawing.Point(16, 23)
        Me.txtBAK_2.MaxLength = 4
        Me.txtBAK_2.Name = "txtBAK_2"
        Me.txtBAK_2.Size = New System.Drawing.Size(84, 24)
        Me.txtBAK_2.TabIndex = 1
        Me.txtBAK_2.Text = ""
        Me.txtBAK_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rdKalibracja1bak
        '
        Me.rdKalibracja1bak.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rdKalibracja1bak.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.rdKalibracja1bak.Location = New System.Drawing.Point(270, 125)
        Me.rdKalibracja1bak.Name = "rdKalibracja1bak"
        Me.rdKalibracja1bak.Size = New System.Drawing.Size(225, 24)
        Me.rdKalibracja1bak.TabIndex = 54
        Me.rdKalibracja1bak.Text = "Kalibracja pojedynczego baku"
        Me.rdKalibracja1bak.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdKalibracja2bak
        '
        Me.rdKalibracja2bak.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.rdKalibracja2bak.Location = New System.Drawing.Point(509, 125)
        Me.rdKalibracja2bak.Name = "rdKalibracja2bak"
        Me.rdKalibracja2bak.Size = New System.Drawing.Size(225, 24)
        Me.rdKalibracja2bak.TabIndex = 55
        Me.rdKalibracja2bak.Text = "Kalibracja podwójnego baku"
        '
        'btnLitry
        '
        Me.btnLitry.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnLitry.Location = New System.Drawing.Point(520, 255)
        Me.btnLitry.Name = "btnLitry"
        Me.btnLitry.Size = New System.Drawing.Size(218, 28)
        Me.btnLitry.TabIndex = 56
        Me.btnLitry.Text = "Sprawdź wskazania litrów"
        '
        'btnPlik
        '
        Me.btnPlik.Location = New System.Drawing.Point(394, 405)
        Me.btnPlik.Name = "btnPlik"
        Me.btnPlik.Size = New System.Drawing.Size(98, 34)
        Me.btnPlik.TabIndex = 57
        Me.btnPlik.Text = "Pobierz z pliku"
        '
        'btnPobierzZPlikuDoTabeli
        '
        Me.btnPobierzZPlikuDoTabeli.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnPobierzZPlikuDoTabeli.Location = New System.Drawing.Point(298, 405)
        Me.btnPobierzZPlikuDoTabeli.Name = "btnPobierzZPlikuDoTabeli"
        Me.btnPobierzZPlikuDoTabeli.Size = New System.Drawing.Size(80, 34)
        Me.btnPobierzZPlikuDoTabeli.TabIndex = 58
        Me.btnPobierzZPlikuDoTabeli.Text = "Pobierz z pliku do tabeli"
        '
        'frmKal1Sondy
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(235, Byte), CType(234, Byte), CType(216, Byte))
        Me.ClientSize = New System.Drawing.Size(744, 476)
        Me.Controls.Add(Me.btnPobierzZPlikuDoTabeli)
        Me.Controls.Add(Me.btnPlik)
        Me.Controls.Add(Me.btnLitry)
        Me.Controls.Add(Me.rdKalibracja2bak)
        Me.Controls.Add(Me.rdKalibracja1bak)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.btnPomoc)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.sbr)
        Me.Controls.Add(Me.btnKoniec)
        Me.Controls.Add(Me.btnCzysc)
        Me.Controls.Add(Me.btnKalibruj)
        Me.Controls.Add(Me.btnDodajPunktPomiaru)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmKal1Sondy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.sbpComNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
