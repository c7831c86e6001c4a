Partial Public Class frmMain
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
    Friend WithEvents btnKalibracja As System.Windows.Forms.Button
    Friend WithEvents btnTest1 As System.Windows.Forms.Button
    Friend WithEvents btnTest2 As System.Windows.Forms.Button
    Friend WithEvents btnTest3 As System.Windows.Forms.Button
    Friend WithEvents btnPomoc As System.Windows.Forms.Button
    Friend WithEvents btnKoniec As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnKalibracja = New System.Windows.Forms.Button
        Me.btnTest1 = New System.Windows.Forms.Button
        Me.btnTest2 = New System.Windows.Forms.Button
        Me.btnTest3 = New System.Windows.Forms.Button
        Me.btnPomoc = New System.Windows.Forms.Button
        Me.btnKoniec = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnKalibracja
        '
        Me.btnKalibracja.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnKalibracja.Location = New System.Drawing.Point(20, 15)
        Me.btnKalibracja.Name = "btnKalibracja"
        Me.btnKalibracja.Size = New System.Drawing.Size(260, 36)
        Me.btnKalibracja.TabIndex = 0
        Me.btnKalibracja.Text = "Kalibracja"
        '
        'btnTest1
        '
        Me.btnTest1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnTest1.Location = New System.Drawing.Point(20, 60)
        Me.btnTest1.Name = "btnTest1"
        Me.btnTest1.Size = New System.Drawing.Size(260, 36)
        Me.btnTest1.TabIndex = 1
        Me.btnTest1.Tag = "1"
        Me.btnTest1.Text = "Test pracy 1 sondy"
        '
        'btnTest2
        '
        Me.btnTest2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnTest2.Location = New System.Drawing.Point(20, 105)
        Me.btnTest2.Name = "btnTest2"
        Me.btnTest2.Size = New System.Drawing.Size(260, 36)
        Me.btnTest2.TabIndex = 2
        Me.btnTest2.Tag = "2"
        Me.btnTest2.Text = "Test pracy 2 sond"
        '
        'btnTest3
        '
        Me.btnTest3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnTest3.Location = New System.Drawing.Point(20, 150)
        Me.btnTest3.Name = "btnTest3"
        Me.btnTest3.Size = New System.Drawing.Size(260, 36)
        Me.btnTest3.TabIndex = 3
        Me.btnTest3.Tag = "3"
        Me.btnTest3.Text = "Test pracy pływaka"
        '
        'btnPomoc
        '
        Me.btnPomoc.Location = New System.Drawing.Point(20, 200)
        Me.btnPomoc.Name = "btnPomoc"
        Me.btnPomoc.Size = New System.Drawing.Size(125, 30)
        Me.btnPomoc.TabIndex = 4
        Me.btnPomoc.Text = "Pomoc"
        '
        'btnKoniec
        '
        Me.btnKoniec.Location = New System.Drawing.Point(155, 200)
        Me.btnKoniec.Name = "btnKoniec"
        Me.btnKoniec.Size = New System.Drawing.Size(125, 30)
        Me.btnKoniec.TabIndex = 5
        Me.btnKoniec.Text = "Koniec"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(235, Byte), CType(234, Byte), CType(216, Byte))
        Me.ClientSize = New System.Drawing.Size(300, 245)
        Me.Controls.Add(Me.btnKoniec)
        Me.Controls.Add(Me.btnPomoc)
        Me.Controls.Add(Me.btnTest3)
        Me.Controls.Add(Me.btnTest2)
        Me.Controls.Add(Me.btnTest1)
        Me.Controls.Add(Me.btnKalibracja)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
