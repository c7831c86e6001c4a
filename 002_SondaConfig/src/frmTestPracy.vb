''' <summary>
''' A serial-port test screen that polls a probe device once per second and shows its readings. On
''' load it probes COM1 to COM4, lets the user pick port settings in the Options dialog, and opens
''' the shared port oCP. It then lays out the form for the mode in TestPracy, which also fixes how
''' many bytes each tick reads. Timer1_Tick reads those bytes, formats them as two-digit hex, turns
''' status codes into Polish messages and passes other values to conv_16, then writes the labels.
''' The port must be open before the timer runs, and both the Koniec button and the form's closing
''' close the port and show frmMain.
''' </summary>
Public Class frmTestPracy
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Single port object used by every handler; it stays open from Load until the button or the
    ''' Closed handler closes it.
    ''' </summary>
    Private oCP As New Rs232
    Private intCommPort As Integer        'Stores comm port number (Form1)
    Private intBaud As Integer            'Stores Baud rate (Form1)
    Private intData As Integer            'Stores data length (Form1)
    Private bytStop As Rs232.DataStopBit    'Stores stop value (Doesn't need a Get)
    Private bytParity As Rs232.DataParity   'Stores parity value (Doesn't need a Get)

    Dim ms As Integer
    Dim IloscPomiarow As Integer = 1
    Private WysMM As String
    Private LastH As Integer
    Private LastV As Integer
    Dim fLM As Boolean = False
    ''' <summary>
    ''' Bytes read per tick: 1 for modes 1 and 3, 3 for mode 2. It stays 0 if TestPracy is none of
    ''' these, and then Tick's Select formats nothing.
    ''' </summary>
    Private IloscBajtow As Double

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Dim oAbout As New frmAbout
        oAbout.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens the 1-based port number at fixed settings (115200 baud, 8 data bits, no parity, 1 stop
    ''' bit, 4096 buffer) and closes it at once. Any exception, including one from Close, reports
    ''' the port as unavailable.
    ''' </summary>
    Private Function IsPortAvailable(ByVal ComPort As Integer) As Boolean
        'Try to open the port, if it fails, check to see if it fail on the open
        'If it open close it
        Try
            oCP.Open(ComPort, 115200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)
            oCP.Close()
            IsPortAvailable = True        'Available ports will not result in errors
        Catch             'If the port is not available
            IsPortAvailable = False
        End Try
    End Function

    Private Sub frmTestPracy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Wersja()
        ' Fills mComs indexes 0 to 3 with the availability of COM1 to COM4.
        For i As Integer = 0 To 3
            mComs(i) = IsPortAvailable(i + 1)
        Next
        Dim oForm As New Options
        oForm.ShowDialog()
        ' The timer is enabled only when the dialog reports bGo; otherwise the form is closed.
        If oForm.bGo Then
            'Update status bar
            sbr.Panels(0).Text = oForm.ComboBox1.SelectedItem
            ' The status bar shows baud, data bits, parity and stop bits joined by dashes. The
            ' port number is read from the fourth character of the port item onward, so "COM3"
            ' gives 3.
            sbr.Panels(1).Text = oForm.ComboBox2.SelectedItem & " - " & oForm.ComboBox3.SelectedItem & " - " & oForm.ComboBox4.SelectedItem & " - " & oForm.ComboBox5.SelectedItem

            'Get all the settings the user has modified and used in the Options form
            intCommPort = Mid(oForm.ComboBox1.SelectedItem, 4)
            intBaud = oForm.ComboBox2.SelectedItem
            intData = oForm.ComboBox3.SelectedItem


            ' Parity follows the combo's index order: 0 Even, 1 Odd, 2 None. Any other index,
            ' including -1 for no selection, gives Mark.
            Select Case oForm.ComboBox4.SelectedIndex
                Case 0
                    bytParity = Rs232.DataParity.Parity_Even
                Case 1
                    bytParity = Rs232.DataParity.Pariti_Odd
                Case 2
                    bytParity = Rs232.DataParity.Parity_None
                Case Else
                    bytParity = Rs232.DataParity.Parity_Mark
            End Select

            ' Index 0 means one stop bit, and every other index, including -1, means two.
            Select Case oForm.ComboBox5.SelectedIndex
                Case 0
                    bytStop = Rs232.DataStopBit.StopBit_1
                Case Else
                    bytStop = Rs232.DataStopBit.StopBit_2
            End Select
            'Open comm port
            oCP.Open(intCommPort, intBaud, intData, bytParity, bytStop, 4096)
            Timer1.Enabled = True         'Enable receive timer
        Else
            Me.Close()
        End If
        oForm.Close()
        oForm = Nothing
        ' This runs in Load on the UI thread, so the 1-second interval is in place before the
        ' first tick.
        Timer1.Interval = 1000

        ' Mode 1 shows one probe box, and mode 3 reuses that box for the float reading. Mode 2
        ' shows both probes and the sum, so it uses a taller fixed window (444 instead of 260)
        ' with the button moved down. Setting equal minimum and maximum sizes stops resizing.
        Select Case TestPracy
            Case 1 'zgrubne przechyły
                IloscBajtow = 1
                GroupBox1.Visible = True
                GroupBox1.Text = "SONDA 1"
                GroupBox4.Visible = False
                GroupBox4.Text = "SONDA 2"
                GroupBox2.Visible = False
                GroupBox2.Text = "Suma wartości"
                btnKoniec.Location = New System.Drawing.Point(34, 170)
                Me.MaximumSize = New System.Drawing.Size(324, 260)
                Me.MinimumSize = New System.Drawing.Size(324, 260)
            Case 2 'dokładne przechyły z obliczaniem łącznej wartości
                IloscBajtow = 3
                GroupBox1.Visible = True
                GroupBox1.Text = "SONDA 1"
                GroupBox4.Visible = True
                GroupBox4.Text = "SONDA 2"
                GroupBox2.Visible = True
                GroupBox2.Text = "Suma wartości"
                btnKoniec.Location = New System.Drawing.Point(34, 344)
                Me.MaximumSize = New System.Drawing.Size(324, 444)
                Me.MinimumSize = New System.Drawing.Size(324, 444)
            Case 3 'pomiar pływaka
                IloscBajtow = 1
                GroupBox1.Visible = True
                GroupBox1.Text = "POMIAR PŁYWAKA"
                GroupBox4.Visible = False
                GroupBox4.Text = ""
                GroupBox2.Visible = False
                GroupBox2.Text = "Suma wartości"
                btnKoniec.Location = New System.Drawing.Point(34, 170)
                Me.MaximumSize = New System.Drawing.Size(324, 260)
                Me.MinimumSize = New System.Drawing.Size(324, 260)

        End Select

    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim Obr_Bajt1, Obr_Bajt2, Obr_Bajt3 As String
        Try


            ' Pending input is discarded before each read, so bytes left over from earlier ticks
            ' are not shown as current values.
            oCP.ClearInputBuffer()        'Get rid of any excess garbage
            oCP.Read(IloscBajtow)         'Gets all characters that are in buffer
            Dim cArr As Byte() = oCP.InputStream   'Copies the buffer to the array
            Dim bajty As String = ""
            Dim bajt As String
            Select Case IloscBajtow
                Case 1
                    ' Each byte becomes lowercase hex padded to two characters; for example, 10
                    ' becomes "a" and then "0a". The status codes below are compared against these
                    ' lowercase strings.
                    bajt = Convert.ToString(cArr(0), 16)
                    If bajt.Length = 1 Then bajt = "0" & bajt
                    bajty = bajty & bajt
                Case 3
                    bajt = Convert.ToString(cArr(0), 16)
                    If bajt.Length = 1 Then bajt = "0" & bajt
                    bajty = bajty & bajt
                    bajt = Convert.ToString(cArr(1), 16)
                    If bajt.Length = 1 Then bajt = "0" & bajt
                    bajty = bajty & bajt
                    bajt = Convert.ToString(cArr(2), 16)
                    If bajt.Length = 1 Then bajt = "0" & bajt
                    bajty = bajty & bajt
            End Select
            ' The first byte (hex characters 0 to 1) is decoded in every mode. Only modes 1 and 2
            ' treat fb to ff as status codes; mode 3 converts the byte directly.
            If TestPracy = 1 Or TestPracy = 2 Or TestPracy = 3 Then
                Obr_Bajt1 = bajty.Substring(0, 2)
                If TestPracy = 1 Or TestPracy = 2 Then
                    If Obr_Bajt1 = "0" Then Obr_Bajt1 = "00"
                    Select Case Obr_Bajt1
                        Case "ff"
                            Obr_Bajt1 = "Nie podłączona"
                        Case "fd"
                            Obr_Bajt1 = "Obie sondy nie podłączone"
                        Case "fe"
                            Obr_Bajt1 = "Nie podłączona sonda 2, sonda 1 OK"
                        Case "fc"
                            Obr_Bajt1 = "Błąd kalibracji sondy"
                        Case "fb"
                            Obr_Bajt1 = "Błąd kalibracji łącznej wartości 2 sond"
                        Case Else
                            ' Values outside the status codes are converted from the two hex
                            ' characters by conv_16.
                            Obr_Bajt1 = conv_16(bajty.Substring(0, 2))
                    End Select
                Else
                    Obr_Bajt1 = conv_16(Obr_Bajt1)
                End If
            End If
            If TestPracy = 2 Then
                ' Mode 2 takes the second probe from hex characters 2 to 3 and the sum from
                ' characters 4 to 5. For the sum byte, ff names probe 1 as the missing one instead
                ' of the generic message.
                Obr_Bajt2 = bajty.Substring(2, 2)
                If Obr_Bajt2 = "0" Then Obr_Bajt2 = "00"
                Select Case Obr_Bajt2
                    Case "ff"
                        Obr_Bajt2 = "Nie podłączona"
                    Case "fd"
                        Obr_Bajt2 = "Obie sondy nie podłączone"
                    Case "fe"
                        Obr_Bajt2 = "Nie podłączona sonda 2, sonda 1 OK"
                    Case "fc"
                        Obr_Bajt2 = "Błąd kalibracji sondy"
                    Case "fb"
                        Obr_Bajt2 = "Błąd kalibracji łącznej wartości 2 sond"
                    Case Else
                        Obr_Bajt2 = conv_16(Obr_Bajt2)
                End Select

                Obr_Bajt3 = bajty.Substring(4, 2)
                If Obr_Bajt3 = "0" Then Obr_Bajt3 = "00"
                Select Case Obr_Bajt3
                    Case "ff"
                        Obr_Bajt3 = "Nie podłączona sonda 1, sonda 2 OK"
                    Case "fd"
                        Obr_Bajt3 = "Obie sondy nie podłączone"
                    Case "fe"
                        Obr_Bajt3 = "Nie podłączona sonda 2, sonda 1 OK"
                    Case "fc"
                        Obr_Bajt3 = "Błąd kalibracji sondy"
                    Case "fb"
                        Obr_Bajt3 = "Błąd kalibracji łącznej wartości 2 sond"
                    Case Else
                        Obr_Bajt3 = conv_16(Obr_Bajt3)
                End Select
            End If
            ' In modes 1 and 3, Obr_Bajt2 and Obr_Bajt3 are never assigned, so their labels are
            ' set to Nothing, which WinForms displays as empty text.
            lblSonda1.Text = Obr_Bajt1
            lblSonda2.Text = Obr_Bajt2
            lblSuma.Text = Obr_Bajt3

        Catch ex As Exception
            ' Any exception raised while reading, indexing the byte array or converting puts the
            ' same no-communication message in all three labels. The timer keeps running, so the
            ' display recovers on a later successful tick.
            lblSonda1.Text = "Brak komunikacji podłącz rejestrator lub włącz silnik"
            lblSonda2.Text = "Brak komunikacji podłącz rejestrator lub włącz silnik"
            lblSuma.Text = "Brak komunikacji podłącz rejestrator lub włącz silnik"
        End Try

    End Sub

    Private Sub btnKoniec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKoniec.Click
        ' The port is closed before frmMain is created and shown.
        If oCP.IsOpen Then oCP.Close()
        Dim oFrm As New frmMain
        ' Hiding instead of closing keeps Closed from firing, so a second frmMain is not shown. The
        ' hidden form stops polling the closed port.
        Timer1.Enabled = False
        Me.Hide()
        oFrm.Show()
    End Sub

    ''' <summary>
    ''' This runs when the form is closed rather than hidden. It releases the port if still open and
    ''' shows a fresh frmMain, in the same way as the button handler.
    ''' </summary>
    Private Sub frmTestPracy_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If oCP.IsOpen Then oCP.Close()
        Dim oFrm As New frmMain
        Me.Hide()
        oFrm.Show()

    End Sub

End Class
