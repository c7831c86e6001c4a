' Drives calibration of a level probe over a serial port. Timer1_Tick polls the probe and shows
' the decoded height in lblWYSmm. btnDodajPunktPomiaru_Click adds rows that pair litres from
' txtLitry with that height. btnKalibruj_Click turns the rows into a $BEGIN…$END string, sends it,
' waits for $OK! or $ERR and passes a sectioned record to WriteToFile; btnPlik_Click and
' btnPobierzZPlikuDoTabeli_Click read such records back. All traffic goes through the one oCP
' port, so handlers that write to it outside the tick first set fKalibracja and disable Timer1.
' Adding, clearing and loading keep IloscPomiarow at the row count plus one.
Option Explicit On

Imports System.ComponentModel


Public Class frmKal1Sondy
    ''' <summary>
    ''' One port object is shared by polling, calibration, the fuel test, calibration from file and
    ''' the port probe in IsPortAvailable, so only one of them may use it at a time.
    ''' </summary>
    Private oCP As New Rs232
    Private intCommPort As Int32
    Private intBaud As Int32
    Private intData As Int32
    Private bytStop As Rs232.DataStopBit
    Private bytParity As Rs232.DataParity
    Dim ms As Integer
    ''' <summary>
    ''' Height of the row being added, taken from the label text and compared against LastH.
    ''' </summary>
    Private WysMM As String
    ''' <summary>
    ''' Height and litres of the last accepted row. A new row needs a smaller height and more litres
    ''' than these.
    ''' </summary>
    Private LastH As Integer
    Private LastV As Integer
    Private fLM As Boolean = False
    ''' <summary>
    ''' Set when a poll decoded a reply. btnDodajPunktPomiaru_Click refuses rows while it is False.
    ''' </summary>
    Private fComm As Boolean = False
    ''' <summary>
    ''' fOCPRead is the match position in the $OK!/$ERR reply loops and a plain byte count in
    ''' btnLitry_Click. fOCPLimit counts restarts of the match. Both are reset before each wait for
    ''' a reply.
    ''' </summary>
    Private fOCPRead As Integer = 0
    Private fOCPLimit As Integer = 0
    ''' <summary>
    ''' Reply text being built: height digits in Timer1_Tick, and the "$OK!" or "$ERR" prefix in the
    ''' calibration handlers.
    ''' </summary>
    Private Odpowiedz_oCP As String
    ''' <summary>
    ''' Default MAX. It is shown in single-tank mode and passed to PrzeliczMAX for two tanks. The
    ''' calibration string expresses remaining litres in units from 0 to this MAX.
    ''' </summary>
    Private iMAX As Integer = 200

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Setup order matters. COM1 to COM4 are probed into mComs, Options is shown modally, and only
    ''' then is oCP opened with the picked settings. If Options was not confirmed, the form closes
    ''' before the table columns are built.
    ''' </summary>
    Private Sub frmKal1Sondy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cptext As Integer


        Me.Text = Wersja()

        ' IsPortAvailable opens and closes the shared oCP, so this loop has to finish before oCP
        ' is opened for real below.
        For cptext = 0 To 3
            mComs(cptext) = IsPortAvailable(cptext + 1)
        Next


        Dim oOptionsForm As Options = New Options
        oOptionsForm.ShowDialog()
        If oOptionsForm.bGo = True Then
            ' If we get back from the Options dialog then populate the status bar with those settings
            '    to avoid skewing...
            sbr.Panels(0).Text = CStr(oOptionsForm.ComboBox1.SelectedItem)
            sbr.Panels(1).Text = oOptionsForm.ComboBox2.SelectedItem & " - " & oOptionsForm.ComboBox3.SelectedItem & " - " & oOptionsForm.ComboBox4.SelectedItem & " - " & oOptionsForm.ComboBox5.SelectedItem

            ' The port number is whatever follows the third character of the picked item, e.g.
            ' "COM3" gives 3.
            intCommPort = CInt(Mid(CStr(oOptionsForm.ComboBox1.SelectedItem), 4))
            intBaud = CInt(oOptionsForm.ComboBox2.SelectedItem)
            intData = CInt(oOptionsForm.ComboBox3.SelectedItem)

            ' Parity and stop bits follow the index of the picked item, not its text. Index 0 is
            ' read as Even, 1 as Odd, 2 as None and any other index as Mark; for stop bits, 0
            ' means one and any other index means two. Reordering those combo lists changes the
            ' port settings.
            Select Case oOptionsForm.ComboBox4.SelectedIndex
                Case 0
                    bytParity = Rs232.DataParity.Parity_Even
                Case 1
                    bytParity = Rs232.DataParity.Pariti_Odd
                Case 2
                    bytParity = Rs232.DataParity.Parity_None
                Case Else
                    bytParity = Rs232.DataParity.Parity_Mark
            End Select

            Select Case oOptionsForm.ComboBox5.SelectedIndex
                Case 0
                    bytStop = Rs232.DataStopBit.StopBit_1
                Case Else
                    bytStop = Rs232.DataStopBit.StopBit_2
            End Select

            ' Open the serial port... Handle errors accordingly.
            oCP.Open(intCommPort, intBaud, intData, bytParity, bytStop, 4096)

            Timer1.Enabled = True
        Else
            Me.Close()
            Exit Sub
        End If
        oOptionsForm.Close()
        oOptionsForm = Nothing

        ''''''''''''''''''
        '     Tabela
        ''''''''''''''''''
        ' Kolumny w tabeli
        Dim columnHeader1 As New ColumnHeader
        ' Column order matters. Sub-item 1 holds the litres and sub-item 2 the height text, and
        ' btnKalibruj_Click and the saved [TABELA] lines rely on these indices.
        columnHeader1.Text = "lp"
        columnHeader1.Width = 25
        columnHeader1.TextAlign = HorizontalAlignment.Center
        ListView1.Columns.Add(columnHeader1)

        Dim columnHeader2 As New ColumnHeader
        columnHeader2.Text = "UPUST"
        columnHeader2.Width = 115
        columnHeader2.TextAlign = HorizontalAlignment.Center
        ListView1.Columns.Add(columnHeader2)

        Dim columnHeader3 As New ColumnHeader
        columnHeader3.Text = "Wys. w mm"
        columnHeader3.Width = 115
        columnHeader3.TextAlign = HorizontalAlignment.Center
        ListView1.Columns.Add(columnHeader3)

        ' Inicjacja start programu
        txtLitry.Text = "0"
        txtLitry.Refresh()
        ' With txtLitry locked at "0", the first row added pairs zero litres with the starting
        ' height.
        txtLitry.Enabled = False
        btnDodajPunktPomiaru.Enabled = True
        lblWYSmm.Text = ""
        rdKalibracja1bak.Checked = True
        rdKalibracja2bak.Checked = False
        txtMAX.Text = CStr(iMAX)
        txtMAX.ReadOnly = True
        txtBAK_2.ReadOnly = True

        ' początkowe zdarzenie uruchamiane pomiary
        If bTESTOWANIE = True Then
            ' bTESTOWANIE decides here whether polling starts, overriding the enable set after
            ' opening the port.
            Timer1.Enabled = False
        Else
            Timer1.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Polling is stopped before the question so that no tick writes to the port while the box is
    ''' open. Answering No turns polling back on.
    ''' </summary>
    Private Sub btnKoniec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKoniec.Click
        'Przerywamy pomiary ....
        Timer1.Enabled = False

        'Pytamy się o słuszność definitywnego opuszczenia aplikacji konfiguracyjnej
        If MsgBox("Czy na pewno chcesz wyjść z programu kalibracyjnego?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            'Tak na pewno wychodzimy
            If oCP.IsOpen = True Then oCP.Close()
            ' This form is hidden, not closed, and a new frmMain is shown each time.
            Dim mainfrm As New frmMain
            Me.Hide()
            mainfrm.Show()
        Else
            'albo NIE - przepraszamy i wracamy do kalibracji :)
            Timer1.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' While fKalibracja is False, each tick writes Pytanie_Milimetry and then reads bytes one at a
    ''' time until oCP.Read(1) returns -1 or five digits are collected. It decodes one height frame
    ''' into lblWYSmm. Exceptions during decoding are swallowed.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            If Not fKalibracja Then
                Try
                    ' A failed write is reported, but the read below still runs on the same tick.
                    oCP.Write(System.Text.ASCIIEncoding.ASCII.GetBytes(Pytanie_Milimetry))
                Catch ex As Exception
                    MessageBox.Show("Nie można wysłac poleceń do portu COM")
                Finally

                End Try


                ' Pętla pomiaru COM
                fOCPRead = 0
                fOCPLimit = 0
                Odpowiedz_oCP = ""
                ' The label first shows a connection hint. It stays there when decoding below
                ' throws, e.g. when CInt meets a non-digit.
                lblWYSmm.Font = New System.Drawing.Font(("Microsoft Sans Serif"), 15)
                lblWYSmm.Text = "Sprawdź podłączenie sondy"

                ' Program pomiarowy
                ' Komunikacja z SUPERVISOR.exe - pomiary
                ' Pętla poszuikwania danych COM

                Try
                    ' Sprawdzenie czy w buforze pojawił się początek transmisje "A"
                    Dim MaZnak As Boolean = False
                    ' iOstatni is the position inside a frame, iIstotne marks that the header
                    ' matched and skips one byte, and iLIVE counts the digits collected.
                    Dim iOstatni As Integer = 0
                    Dim iIstotne As Integer = 0
                    Dim iLIVE As Integer = 0
                    Dim sAscii As String
                    Odpowiedz_oCP = ""
                    Do While oCP.Read(1) <> -1
                        Dim S_temp As String
                        sAscii = ""

                        ' Each byte is reduced to the last character of its hex form, i.e. its low
                        ' four bits. 0x35 becomes "5" and 0x3A becomes "A". The vbTab in front is
                        ' dropped by taking only the last character.
                        sAscii = vbTab & String.Format("{00}", oCP.InputStream(0).ToString("X"))
                        sAscii = sAscii.Substring(sAscii.Length - 1, 1)
                        ' A frame starts with a byte whose low digit is A, followed by one whose
                        ' low digit is D. Any other second byte resets the search, and that byte
                        ' is not itself tested as a new start.
                        If iOstatni > 0 Or sAscii = "A" Then
                            iOstatni = iOstatni + 1

                            If iOstatni > 1 Then
                                If iOstatni = 2 Then
                                    If sAscii = "D" Then
                                        iIstotne = 1
                                        iOstatni = 3
                                    Else
                                        iIstotne = 0
                                        iOstatni = 0
                                        iLIVE = 0
                                    End If

                                End If

                                If iOstatni > 2 Then
                                    If iIstotne > 0 Then

                                        ' The first byte after the A-D header is skipped. The next
                                        ' five bytes give the digits of Odpowiedz_oCP.
                                        If iIstotne = 1 Then
                                            iIstotne = iIstotne + 1
                                        Else
                                            iLIVE = iLIVE + 1

                                            S_temp = vbTab & String.Format("{00}", oCP.InputStream(0).ToString("X"))
                                            Odpowiedz_oCP = Odpowiedz_oCP & S_temp.Substring(S_temp.Length - 1, 1)
                                            iIstotne = iIstotne + 1
                                            ' After five digits the loop stops, even if more bytes
                                            ' are waiting in the buffer.
                                            If iLIVE = 5 Then
                                                Exit Do
                                            End If
                                        End If
                                    End If
                                End If

                            End If

                        Else
                            iOstatni = 0
                        End If
                    Loop

                    ' Bytes ending in 0, 1, 2, 3 and 4 give "01234". The last character is the
                    ' tenths and the first four are the whole millimetres, shown as "0123,4 mm". A
                    ' reply cut short by Read returning -1 is used as it is. With a single
                    ' character, CInt gets an empty string and throws, so the hint set above
                    ' remains.
                    If Odpowiedz_oCP <> "" Then
                        fComm = True
                        sAscii = Odpowiedz_oCP.Substring(Odpowiedz_oCP.Length - 1, 1)
                        ' When the whole-millimetre part is zero, e.g. "00002", the tenths digit
                        ' is read as a status code. Codes 1 to 4 choose a message; any other digit
                        ' is shown as a value such as "0000,7 mm".
                        If CInt(Odpowiedz_oCP.Substring(0, Odpowiedz_oCP.Length - 1)) < 1 Then
                            Select Case sAscii
                                Case 1
                                    lblWYSmm.Font = New System.Drawing.Font(("Microsoft Sans Serif"), 16)
                                    lblWYSmm.Text = "Brak pomiaru w czujniku WZORCOWYM"
                                Case 2
                                    lblWYSmm.Font = New System.Drawing.Font(("Microsoft Sans Serif"), 16)
                                    lblWYSmm.Text = "Brak pomiaru w czujniku POMIAROWYM"
                                Case 3
                                    lblWYSmm.Font = New System.Drawing.Font(("Microsoft Sans Serif"), 16)
                                    lblWYSmm.Text = "Brak pomiaru w obydwu czujnikach"
                                Case 4
                                    lblWYSmm.Font = New System.Drawing.Font(("Microsoft Sans Serif"), 16)
                                    lblWYSmm.Text = "Pomiar w czujniku WZORCOWYM jest po za normą"
                                Case Else
                                    lblWYSmm.Font = New System.Drawing.Font(("Microsoft Sans Serif"), 28)
                                    lblWYSmm.Text = Odpowiedz_oCP.Substring(0, Odpowiedz_oCP.Length - 1) & "," & sAscii & " mm"
                            End Select

                        Else
                            lblWYSmm.Font = New System.Drawing.Font(("Microsoft Sans Serif"), 28)
                            lblWYSmm.Text = Odpowiedz_oCP.Substring(0, Odpowiedz_oCP.Length - 1) & "," & sAscii & " mm"
                        End If
                    Else
                        ' No frame was found before Read returned -1.
                        lblWYSmm.Font = New System.Drawing.Font(("Microsoft Sans Serif"), 20)
                        lblWYSmm.Text = "Uszokdzona SONDA!."
                    End If
                Catch ex As Exception

                End Try

            Else
                ' Niepodłączone COM
                fComm = False
                ' This branch runs when the tick fires with fKalibracja set. fComm is cleared only
                ' here and set only when a reply was decoded above.
                lblWYSmm.Font = New System.Drawing.Font(("Microsoft Sans Serif"), 24)
                lblWYSmm.Text = "Brak komunikacji"
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds the current reading as a table row. The first row is taken with txtLitry locked at "0".
    ''' After each accepted row txtLitry is cleared and unlocked, so later rows carry litres that
    ''' btnKalibruj_Click subtracts from the tank size. The checks require litres to rise and height
    ''' to fall from row to row.
    ''' </summary>
    Private Sub btnDodajPunktPomiaru_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDodajPunktPomiaru.Click

        'Wyrazenia obsługujące punkty kalibracji
        If txtMAX.Text = String.Empty Or txtRejestracja.Text = String.Empty Or fComm = False Or Not lblWYSmm.Text.EndsWith(" mm") Then
            MsgBox("Proszę uzupełnić dane o wartości MAX lub nr rejestracyjnym samochodu!" & vbCrLf & vbCrLf & "lub sprawdzić połączenie jeżeli w polu *WYSOKOŚĆ* jest napis BRAK POŁĄCZENIA", MsgBoxStyle.OkOnly)
        Else

            Dim item As New ListViewItem

            ' Ustawienie pojemności baku FullBak
            FullBak = CInt(txtLitry.Text)


            ' This gate uses IloscPomiarow before the new row is added, i.e. existing rows plus
            ' one. At 99, with 98 rows present, the row is refused. Below 5, Kalibruj is turned
            ' off; from 5 to 98 it is turned on when txtBAK has text. The button keeps this state
            ' even if a later check refuses the row.
            If (IloscPomiarow < 5 Or IloscPomiarow > 98) And Not txtMAX.Text = "" Then
                If IloscPomiarow > 5 Then
                    MsgBox("Więcej już nie można dodac pomiarów do tabeli")
                    Exit Sub
                End If
                btnKalibruj.Enabled = False
            Else
                If Not txtBAK.Text = String.Empty Then
                    btnKalibruj.Enabled = True
                End If
            End If


            ' The row is built here but added to ListView1 only after the litre and height checks
            ' pass.
            item.Text = CStr(IloscPomiarow)
            item.SubItems.Add(txtLitry.Text)
            item.SubItems.Add(lblWYSmm.Text)

            ' Both parses rely on the label holding the "dddd,d mm" text written by Timer1_Tick;
            ' for "0123,4 mm" w is 123. A status message in the label is turned away above.
            WysMM = CStr(CInt(lblWYSmm.Text.Substring(0, 5)))
            Dim w As Integer = CInt(lblWYSmm.Text.Substring(0, 4))

            'Weryfikacja wartości wysokosci wzgledem litrów
            ' NIE MOŻE BYĆ TAK SIĘ PRZY OŻNYCH PRZYPADKACH GDY POMIAR POPRZEDNI ZWRACA WIĘCEJ WILOŚCI metrly
            If LastV >= CDbl(txtLitry.Text) And IloscPomiarow > 1 Then
                ' Once IloscPomiarow exceeds 1, litres must be greater than in the last accepted
                ' row. After a row of 10, a new row of 10 or less is refused.
                MsgBox("Błąd wskazania litrów do tabeli pomiarów są błędnie wprowadzone dane. Proszę to sprawdzić!")
                Exit Sub
            End If

            ' Readings whose whole millimetres are 10 or below are refused; "0008,5 mm" gives w =
            ' 8. Otherwise the height must be below the last accepted row: after 450 mm, 450 or
            ' more is refused.
            If w > 10 Then
                ' Juz nie mozna dodawac,
                ' Kiedy Poziom spadnie i bedzie wiekszy od 10 mm. mozna dodawac do BAK
                ' NIE MOŻE BYĆ TAK SIĘ PRZY OŻNYCH PRZYPADKACH GDY POMIAR POPRZEDNI ZWRACA WYŻSĄ WARTOŚĆ metrly
                If LastH <= CDbl(WysMM) And IloscPomiarow > 1 Then
                    MsgBox("Błąd wskazania wysokości do tabeli pomiarów są błędnie wprowadzone!: " & vbCrLf & CStr(LastH) & " " & WysMM)
                    Exit Sub
                End If
                ' LastH and LastV are written only here, when a row is accepted. btnCzysc_Click, a
                ' finished calibration and a table loaded from file leave them unchanged.
                LastH = CInt(WysMM)
                LastV = CInt(txtLitry.Text)
                ListView1.Items.Add(item)

            Else
                MsgBox("Poziom mierzonej cieczy osiągnął minimum!: " & vbCrLf & "Punkt pomiatu nie może być dodany")
                Exit Sub
            End If


            ' Zwiększenie punktów pomiarów
            IloscPomiarow = IloscPomiarow + 1

            'Przywracanie wartości początkowych
            txtLitry.Text = String.Empty
            txtLitry.Refresh()
            ' Setting txtLitry to empty raised txtLitry_TextChanged, which disabled
            ' btnDodajPunktPomiaru until a digit is typed.
            txtLitry.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Only the last character is checked, so each keystroke is judged alone. Typing "12a" shows
    ''' the message and leaves "12", and an empty box just disables the add button.
    ''' </summary>
    Private Sub txtLitry_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLitry.TextChanged
        Dim r As New System.Text.RegularExpressions.Regex("(1|2|3|4|5|6|7|8|9|0)")
        If txtLitry.Text = String.Empty Then
            btnDodajPunktPomiaru.Enabled = False
        ElseIf r.IsMatch(txtLitry.Text.Substring(txtLitry.Text.Length - 1, 1)) Then
            btnDodajPunktPomiaru.Enabled = True
        Else
            MsgBox("Błąd wprowadzanych danych." & vbCrLf & vbCrLf & _
            "Wprowadzona wartość: " & txtLitry.Text & " nie jest liczbą!", MsgBoxStyle.Exclamation, "Sonda config")
            ' Assigning the shortened text runs this handler again for the new last character. The
            ' button is then disabled whatever that nested run set.
            Dim temp As String = txtLitry.Text.Substring(0, txtLitry.Text.Length - 1)
            txtLitry.Text = temp
            btnDodajPunktPomiaru.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns the table and counters to the state Load leaves: IloscPomiarow 1 and txtLitry locked
    ''' at "0". The next row is therefore again the zero-litre starting point.
    ''' </summary>
    Private Sub btnCzysc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCzysc.Click
        ListView1.Items.Clear()
        IloscPomiarow = 1
        btnKalibruj.Enabled = False
        FullBak = 0
        PrzelicznikBaku = 0
        ' Inicjacja start programu
        txtLitry.Text = "0"
        txtLitry.Refresh()
        txtLitry.Enabled = False
        btnDodajPunktPomiaru.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds the calibration string from the table, sends it and writes a record of the result.
    ''' txtBAK and txtMAX must hold numbers, since CDbl and CInt throw otherwise. Every height cell
    ''' must be in the "dddd,d mm" form written by Timer1_Tick.
    ''' </summary>
    Private Sub btnKalibruj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKalibruj.Click

        Dim CZYSC As Boolean
        Dim OKinfo As String
        Dim lview As ListView.ListViewItemCollection = ListView1.Items
        ' Flaga kalibracja
        fKalibracja = True
        'Wyłaczenie funkcji pomiarowych
        Timer1.Enabled = False
        lblWYSmm.Text = "Proszę czekać"

        '' Przeliczenie pojemności baku na pracujący, uwzględniając relację upust vs wysokość

        FullBak = CDbl(txtBAK.Text) ' Pojemnosć BAKU
        ' Przelicznik mierzy wysokość jednego PKT (pomiaru w mm.metrach) vs. POJEMNOŚĆ BAKU
        PrzelicznikBaku = FullBak / CDbl(txtMAX.Text)


        ' Generowanie stringa wysokość - upust w kolejności malejącej
        Dim NextPlus As String
        ' PrzelicznikBaku is litres per MAX unit. txtBAK 100 and txtMAX 200 give 0.5, so each V
        ' value below is the remaining volume in units from 0 to MAX.
        Dim CalDataSET As String = ""
        Dim NextWysH As String
        Dim NextL As String
        NextPlus = ""
        ' The string opens with a fixed zero point, then one block per row, then a closing point
        ' at height 09999.
        Pytanie_Kalibracja = "$BEGIN!$H00000!$V00000!"
        NextPlus = "$NEXT!"

        ' i counts the rows emitted so that "$NEXT!" follows every row except the last. With n
        ' rows, IloscPomiarow is n + 1.
        Dim i As Integer = 1
        For Each Li As ListViewItem In lview


            ' Pobieranie kolejnych wartości z listy upust w mm
            Dim valIstring As String = Li.SubItems(2).Text.Substring(0, Li.SubItems(2).Text.Length - 3)  ' Bez komópy
            ' For a height cell "0123,4 mm", dropping " mm" gives "0123,4", so val is "0123" and
            ' val_mili is "4".
            Dim val = valIstring.Substring(0, valIstring.Length - 2) ' Od tąd mamy sahr
            Dim val_mili = valIstring.Substring(valIstring.Length - 1, 1) ' ostatnia wartość przecinek
            'Odwrócenie kolejbnosci i uzypełnienie MM Metrami
            Select Case val.Length - 2
                ' A val of two to four characters is padded to five digits with the tenths
                ' appended. "0123" with "4" gives "01234", and "23" with "4" gives "00234". Other
                ' lengths match no case, and NextWysH keeps the previous row's value.
                Case 0
                    NextWysH = "00" & val & val_mili
                Case 1
                    NextWysH = "0" & val & val_mili
                Case 2
                    NextWysH = val & val_mili
            End Select

            ' Pobieranie kolejnych wartości z listy upust w litrach
            Dim valIL As String = Li.SubItems(1).Text
            ' PRZELICZNIK UWZGLĘDNIAMY W BAKU
            ' ODJĘCIE WIELOKROTNIE DLA KAŻDEGO LITRA (upust)
            Dim tempNEG As Double = FullBak - CDbl(valIL)
            ' Litres taken out become remaining units. With 100 L, 0.5 L per unit and 20 L taken
            ' out, (100 - 20) / 0.5 = 160, sent as "00160". CInt rounds halves to the nearest even
            ' number.
            Dim val2 = CInt(tempNEG / PrzelicznikBaku)
            'Odwrócenie kolejbnosci i uzypełnienie LITRY do formuły 00000-99999
            valIL = val2.ToString
            ' Results of one to four digits are padded to five. Other lengths match no case, and
            ' NextL keeps its earlier value.
            Select Case valIL.Length - 1
                Case 0
                    NextL = "0000" & valIL
                Case 1
                    NextL = "000" & valIL
                Case 2
                    NextL = "00" & valIL
                Case 3
                    NextL = "0" & valIL
            End Select
            ' Each block is "$NEXT!$H", five digits, "!$V", five digits and "!", 22 characters in
            ' all when both fields came out five digits long. The slicing below depends on that
            ' width.
            CalDataSET = NextPlus & "$H" & NextWysH & "!$V" & NextL & "!"
            NextPlus = CalDataSET

            If i < IloscPomiarow - 1 Then
                NextPlus = NextPlus & "$NEXT!"
                i = i + 1
            End If


        Next

        ' Teraz połączenie string $BEGIN #$NEXT!#$NEXT!#$NEXT!...
        'Pierwsze wystąpinie usunięcie
        Dim zstring As String = ""

        ' Cuts the text into 22-character blocks from the end, so rows are emitted last first.
        ' With rows A then B, NextPlus holds 44 characters; x = 1 takes offset 22 (B) and x = 2
        ' takes offset 0 (A). The count comes from IloscPomiarow, so it has to equal the rows plus
        ' one.
        For x As Integer = 1 To IloscPomiarow - 1
            Dim pn As Integer = NextPlus.Length - (x * 22)
            If x < 1 Then pn = 0
            Dim zS1 As String = NextPlus.Substring(pn, 22)
            zstring = zstring & zS1
        Next
        ' The closing point is 1.1 times MAX converted to Integer. txtMAX 200 gives 220, sent as
        ' "00220" and paired with height 09999.
        Dim udlugoscZ As Integer = CInt(txtMAX.Text) * 1.1
        Dim txtk_mili As String = udlugoscZ.ToString

        Select Case txtk_mili.Length - 1
            Case 0
                txtk_mili = "0000" & txtk_mili
            Case 1
                txtk_mili = "000" & txtk_mili
            Case 2
                txtk_mili = "00" & txtk_mili
            Case 3
                txtk_mili = "0" & txtk_mili
        End Select
        ' With one row the result reads
        ' "$BEGIN!$H00000!$V00000!$NEXT!$H01234!$V00160!$NEXT!$H09999!$V00220!$REJESTR!$" followed
        ' by the registration, then "!$END!".
        Dim koncowka_kal As String = "$NEXT!$H09999!$V" & txtk_mili & "!$REJESTR!$" & txtRejestracja.Text & "!$END!"

        Pytanie_Kalibracja = Pytanie_Kalibracja & zstring & koncowka_kal
        ' What SprawdzMonotonicznosc returns replaces the built string. That result is both sent
        ' to the probe and written into the record.
        Pytanie_Kalibracja = SprawdzMonotonicznosc(Pytanie_Kalibracja, IloscPomiarow + 1, txtRejestracja.Text)

        ' Przygotowanie danych do wysłania do sondy - dane z tabeli -> na podstawie kolumn.
        ' Parametry wysokości w milimetrach
        ' Parametry upustu w litry

        ''''''''''''''''''''''''''''''''''''''''''''''''''
        '                                                '
        '                 KALIBRACJA                     '
        '                                                '
        ''''''''''''''''''''''''''''''''''''''''''''''''''

        Try
            ' Pytanie_Czyszczenie goes first. The calibration string is sent only after the
            ' message box is closed, and the input buffer is cleared just before it so that
            ' earlier bytes are not read as the reply.
            oCP.Write(System.Text.ASCIIEncoding.ASCII.GetBytes(Pytanie_Czyszczenie))

            If (MsgBox("Kalibracja przygotowana wcisnij OK aby kontynuować") = MsgBoxResult.Ok) Then
                oCP.ClearInputBuffer()
                oCP.Write(System.Text.ASCIIEncoding.ASCII.GetBytes(Pytanie_Kalibracja))
            End If
        Catch ex As Exception
            MessageBox.Show("Nie można wysłać poleceń do portu COM")
        Finally

        End Try

        ' Resets the matcher state, which btnPlik_Click also uses, before reading the reply.
        fOCPRead = 0
        fOCPLimit = 0
        Odpowiedz_oCP = ""

        Try
        ' "$OK!" or "$ERR" is matched one byte at a time with fOCPRead as the position; a mismatch
        ' drops what was matched and starts again, at 1 when that byte is "$". And evaluates every
        ' operand, so oCP.Read(1) runs on each check, including the one that ends the loop. The loop
        ' also ends when oCP.Read(1) returns -1.
        While oCP.Read(1) <> -1 And Odpowiedz_oCP <> "$OK!" And Odpowiedz_oCP <> "$ERR" And fOCPLimit <= 4
            fOCPRead = fOCPRead + 1
            Dim temp As String = ""
            temp = Convert.ToString(oCP.InputStream(0), 16)
            ' Wynikiem jest $OK!
            Select Case fOCPRead
                Case 1
                    If Chr(conv_16(temp)) = "$" Then
                        Odpowiedz_oCP = Odpowiedz_oCP & Chr(conv_16(temp))
                    Else
                        fOCPRead = 0
                    End If
                Case 2
                    If Chr(conv_16(temp)) = "O" Or Chr(conv_16(temp)) = "E" Then
                        Odpowiedz_oCP = Odpowiedz_oCP & Chr(conv_16(temp))
                    Else
                        Odpowiedz_oCP = IIf(Chr(conv_16(temp)) = "$", "$", "")
                        fOCPRead = Len(Odpowiedz_oCP)
                    End If
                Case 3
                    If Odpowiedz_oCP & Chr(conv_16(temp)) = "$OK" Or Odpowiedz_oCP & Chr(conv_16(temp)) = "$ER" Then
                        Odpowiedz_oCP = Odpowiedz_oCP & Chr(conv_16(temp))
                    Else
                        Odpowiedz_oCP = IIf(Chr(conv_16(temp)) = "$", "$", "")
                        fOCPRead = Len(Odpowiedz_oCP)
                    End If

                Case 4
                    If Odpowiedz_oCP & Chr(conv_16(temp)) = "$OK!" Or Odpowiedz_oCP & Chr(conv_16(temp)) = "$ERR" Then
                        Odpowiedz_oCP = Odpowiedz_oCP & Chr(conv_16(temp))
                    Else
                        Odpowiedz_oCP = IIf(Chr(conv_16(temp)) = "$", "$", "")
                        fOCPRead = Len(Odpowiedz_oCP)
                    End If
                Case Else
                    If Odpowiedz_oCP <> "$OK!" Then
                        Odpowiedz_oCP = ""
                        fOCPRead = 0
                        fOCPLimit = fOCPLimit + 1
                    End If
            End Select


            ' On $OK!, counters, buttons and txtLitry return to their starting state, and the loop
            ' condition then ends the loop. The rows are kept until they have been copied into the
            ' record below, and CZYSC marks them for clearing.
            If Odpowiedz_oCP = "$OK!" Then
                If MsgBox("Kalibracja sondy została wysłana i przeprowadzona pozytywnie", MsgBoxStyle.MsgBoxRight, "Sonda config - wynik kalibracji") = MsgBoxResult.Ok Then
                    fKalibracja = False
                    CZYSC = True
                    ' Przywracanie wartości początkowych
                    IloscPomiarow = 1

                    'Przywcanie pomiarów
                    Timer1.Enabled = True

                    btnKalibruj.Enabled = False
                    FullBak = 0
                    PrzelicznikBaku = 0
                    ' Inicjacja start programu
                    txtLitry.Text = "0"
                    txtLitry.Refresh()
                    txtLitry.Enabled = False
                    btnDodajPunktPomiaru.Enabled = True
                End If

                OKinfo = "Sonda przyjęła string kalibracyjny i dała się poprawnie skalibrować. Zwróciła komunikat >> $OK! <<"
            Else
                CZYSC = False
                ' $ERR leaves without writing a record. The table is kept and btnKalibruj is
                ' re-enabled for another attempt.
                If Odpowiedz_oCP = "$ERR" Then
                    MsgBox("Błąd Kalibracji", MsgBoxStyle.Exclamation, "Sonda config - wynik kalibracji")
                    btnKalibruj.Enabled = True
                    Timer1.Enabled = True
                    fKalibracja = False
                    Exit Sub
                ElseIf fOCPRead > 4 Then
                    MsgBox("Bład z połączeniem", MsgBoxStyle.Exclamation, "Sonda config - wynik kalibracji")
                    btnKalibruj.Enabled = True
                    Timer1.Enabled = True
                    Exit Sub
                End If
            End If

        End While
        Catch ex As Exception

        End Try
        ' Polling resumes also when the probe sent no $OK!.
        fKalibracja = False
        Timer1.Enabled = True

        ' Wpysanie do pliku danych kalibracyjnych -> Informacja plus oczytana informacja z serial


        Dim CalibracjaKompletna As String = "[KALIBRACJA]"

        CalibracjaKompletna = CalibracjaKompletna + vbCrLf + Pytanie_Kalibracja

        CalibracjaKompletna = CalibracjaKompletna + vbCrLf + "[EFEKT PO KALIBRACJI]"

        ' OKinfo is unset when no reply was matched ($ERR has left above); the line is then empty
        ' and the file is still written.
        CalibracjaKompletna = CalibracjaKompletna + vbCrLf + OKinfo

        CalibracjaKompletna = CalibracjaKompletna + vbCrLf + "[WARTOSC MAX]"

        CalibracjaKompletna = CalibracjaKompletna + vbCrLf + txtMAX.Text

        CalibracjaKompletna = CalibracjaKompletna + vbCrLf + "[AUTO]"

        CalibracjaKompletna = CalibracjaKompletna + vbCrLf + txtRejestracja.Text

        CalibracjaKompletna = CalibracjaKompletna + vbCrLf + "[POJEMNOSC BAKU BIEZACEGO]"

        CalibracjaKompletna = CalibracjaKompletna + vbCrLf + txtBAK.Text

        CalibracjaKompletna = CalibracjaKompletna + vbCrLf + "[POJEMNOSC BAKU DRUGIEGO]"

        CalibracjaKompletna = CalibracjaKompletna + vbCrLf + txtBAK_2.Text

        ' Each table row follows as "[TABELA]|lp|litres|height", the form
        ' btnPobierzZPlikuDoTabeli_Click splits on "|".
        CalibracjaKompletna = CalibracjaKompletna + vbCrLf

        '' Tabela
        For Each Li As ListViewItem In lview
            'odtworzenie normalnego stringa

            CalibracjaKompletna = CalibracjaKompletna & "[TABELA]|" & Li.SubItems(0).Text & "|" & Li.SubItems(1).Text & "|" & Li.SubItems(2).Text
            CalibracjaKompletna = CalibracjaKompletna & vbCrLf

        Next

        ' lview is ListView1.Items itself, so the rows are cleared only after the loop above has
        ' copied them.
        If CZYSC = True Then ListView1.Items.Clear()

        WriteToFile(CalibracjaKompletna, txtRejestracja.Text)

    End Sub

    ''' <summary>
    ''' Appends to lblWYSmm instead of replacing its text, ending each message with CrLf.
    ''' </summary>
    Private Sub WriteMessage(ByVal message As String)
        lblWYSmm.Text += message & ControlChars.CrLf
    End Sub

    Private Sub WriteMessage(ByVal message As String, ByVal linefeed As Boolean)
        If linefeed Then
        Else
        End If
    End Sub
    ''' <summary>
    ''' Opens the shared oCP at fixed settings (115200, 8 data bits, no parity, one stop bit) and
    ''' closes it again. Any exception from the open or the close counts as unavailable.
    ''' </summary>
    Private Function IsPortAvailable(ByVal ComPort As Int32) As Boolean
        Try
            ' Try to connect...
            oCP.Open(ComPort, 115200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)
            oCP.Close()
            ' If successful then port is working and available...
            Return True
        Catch
            ' Unable to establish a connection, thus this port is unavailable.
            Return False
        End Try
    End Function

    Private Sub txtMAX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMAX.TextChanged


    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Dim AF As frmAbout
        AF = New frmAbout
        AF.ShowDialog()
    End Sub

    Private Sub btnPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPomoc.Click

    End Sub

    ''' <summary>
    ''' Polling stops first so that no tick writes to a closing port. Then the port is closed and a
    ''' new frmMain is shown, as in btnKoniec_Click.
    ''' </summary>
    Private Sub frmKal1Sondy_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        Timer1.Enabled = False
        ' Close the serial port here when Form closes...
        If oCP.IsOpen = True Then
            oCP.Close()
        End If
        Dim mainfrm As New frmMain
        Me.Hide()
        mainfrm.Show()
    End Sub


    ''' <summary>
    ''' Keeps the last character of txtBAK numeric and sets btnKalibruj. With a numeric last
    ''' character, the button is enabled only for IloscPomiarow 5 to 98, i.e. 4 to 97 rows.
    ''' </summary>
    Private Sub txtBAK_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBAK.TextChanged
        Dim r As New System.Text.RegularExpressions.Regex("(1|2|3|4|5|6|7|8|9|0)")
        Try
            If txtBAK.Text = String.Empty Then
                btnKalibruj.Enabled = False
            ElseIf r.IsMatch(txtBAK.Text.Substring(txtBAK.Text.Length - 1, 1)) Then
                If IloscPomiarow < 5 Or IloscPomiarow > 98 Then
                    btnKalibruj.Enabled = False
                Else
                    btnKalibruj.Enabled = True
                End If
            Else
                MsgBox("Błąd wprowadzanych danych." & vbCrLf & vbCrLf & _
                "Jedno z pól nie zostało uzupełnione" & vbCrLf & _
                "lub" & vbCrLf & _
                "Wprowadzona musi być wyrażona w litrach a to co zostało wprowadzone nie jest liczbą!", MsgBoxStyle.Exclamation, "Sonda config")
                ' Assigning the trimmed text runs this handler again. After it returns, this run
                ' sets the button from whether any text remains, and the mode block below sets it
                ' once more.
                Dim temp As String = txtBAK.Text.Substring(0, txtBAK.Text.Length - 1)
                txtBAK.Text = temp
                If txtBAK.Text = String.Empty Then
                    btnKalibruj.Enabled = False
                Else
                    btnKalibruj.Enabled = True
                End If
            End If

            'Regulacja wartości max przy włączonej kalibracji dwóchbaków
            If rdKalibracja2bak.Checked = True Then
                ' In two-tank mode MAX is recomputed from both tank sizes. If either box is empty
                ' or not a number, CInt throws, the catch swallows it and txtMAX keeps its value.
                Dim baki, baki2 As Integer
                baki = CInt(txtBAK.Text)
                baki2 = CInt(txtBAK_2.Text)

                ' Str puts a leading space before a non-negative number, e.g. " 200". CInt in
                ' btnKalibruj_Click reads that back as 200.
                txtMAX.Text = Str(PrzeliczMAX(baki, baki2, iMAX))
            Else
                ' In single-tank mode Kalibruj is set again from txtBAK and the row count, as above.
                If txtBAK.Text = String.Empty Or IloscPomiarow < 5 Or IloscPomiarow > 98 Then
                    btnKalibruj.Enabled = False
                Else
                    btnKalibruj.Enabled = True
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Mirrors txtBAK_TextChanged for the second tank. In single-tank mode the box is read-only,
    ''' and its single-tank branch sets btnKalibruj from emptiness alone, without the row-count
    ''' limits.
    ''' </summary>
    Private Sub txtBAK_2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBAK_2.TextChanged
        Dim r As New System.Text.RegularExpressions.Regex("(1|2|3|4|5|6|7|8|9|0)")
        Try
            If txtBAK_2.Text = String.Empty Then
                btnKalibruj.Enabled = False
            ElseIf r.IsMatch(txtBAK_2.Text.Substring(txtBAK_2.Text.Length - 1, 1)) Then
                If IloscPomiarow < 5 Or IloscPomiarow > 98 Then
                    btnKalibruj.Enabled = False
                Else
                    btnKalibruj.Enabled = True
                End If
            Else
                MsgBox("Błąd wprowadzanych danych." & vbCrLf & vbCrLf & _
                "Jedno z pól nie zostało uzupełnione" & vbCrLf & _
                "lub" & vbCrLf & _
                "Wprowadzona musi być wyrażona w litrach a to co zostało wprowadzone nie jest liczbą!", MsgBoxStyle.Exclamation, "Sonda config")
                Dim temp As String = txtBAK_2.Text.Substring(0, txtBAK_2.Text.Length - 1)
                txtBAK_2.Text = temp
                If txtBAK_2.Text = String.Empty Then
                    btnKalibruj.Enabled = False
                Else
                    btnKalibruj.Enabled = True
                End If
            End If

            'Regulacja wartości max przy włączonej kalibracji dwóchbaków
            If rdKalibracja2bak.Checked = True Then
                Dim baki, baki2 As Integer
                baki = CInt(txtBAK.Text)
                baki2 = CInt(txtBAK_2.Text)

                txtMAX.Text = Str(PrzeliczMAX(baki, baki2, iMAX))
            Else
                If txtBAK_2.Text = String.Empty Then
                    btnKalibruj.Enabled = False
                Else
                    btnKalibruj.Enabled = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the button is cleared, and this handler does not test
    ''' Checked, so it also runs when the two-tank option is chosen.
    ''' </summary>
    Private Sub rdKalibracja1bak_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdKalibracja1bak.CheckedChanged
        txtMAX.Text = CStr(iMAX)
        txtBAK_2.ReadOnly = True
    End Sub

    ''' <summary>
    ''' txtBAK_2 becomes editable before the parsing. It stays editable even when an empty tank box
    ''' makes CInt throw and MAX is left unchanged.
    ''' </summary>
    Private Sub rdKalibracja2bak_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdKalibracja2bak.CheckedChanged
        Try
            txtBAK_2.ReadOnly = False
            Dim baki, baki2 As Integer
            baki = CInt(txtBAK.Text)
            baki2 = CInt(txtBAK_2.Text)

            txtMAX.Text = Str(PrzeliczMAX(baki, baki2, iMAX))
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Asks the probe for its fuel figure and shows it. The reply must start with byte 06 and then
    ''' 30 hex; any other start, or a second 06, reports a calibration error, restores polling and
    ''' leaves. At most six bytes are read.
    ''' </summary>
    Private Sub btnLitry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLitry.Click
        ' Wprowadzona procedura do sprawdzania kompatybilności kalibracji i doakładnego sprawdzania ilości paliwa
        fKalibracja = True
        Timer1.Enabled = False
        MsgBox("Program sprawdzi poziom paliwa w baku")
        ' The input buffer is cleared first so that bytes left over from polling are not taken as
        ' part of the reply.
        oCP.ClearInputBuffer()
        ' Pętla pomiaru COM
        Try
            oCP.Write(System.Text.ASCIIEncoding.ASCII.GetBytes(Pytanie_Litry))
        Catch ex As Exception
            MessageBox.Show("Nie można wysłac poleceń do portu COM")
            MessageBox.Show(ex.ToString)
            fKalibracja = False
            Timer1.Enabled = True
            Exit Sub
        End Try

        Try
            Odpowiedz_oCP = ""
            fOCPRead = 0 ' odpytywane
            Dim ostatni As String = ""

            While oCP.Read(1) <> -1
                Dim temp As String = ""
                temp = Convert.ToString(oCP.InputStream(0), 16)
                'Procedura dla 8 bit'owy liczb
                If temp.Length = 1 Then temp = "0" & temp

                ' Convert.ToString with base 16 gives lowercase hex without a leading zero, so 6
                ' is padded to "06". ostatni collects the pairs: 06, 30 and up to four more bytes.
                If temp = "06" Then 'Nagłowek jest '06' wszystko przed nie intersuje
                    If ostatni = "" Then  ''Czyli zaczyna się 06
                        ostatni = ostatni & temp
                    Else
                        MsgBox("Błąd wskazań ilości paliwa" & vbCrLf & vbCrLf & "Proszę skalibrować sondę", MsgBoxStyle.Exclamation)
                        fKalibracja = False
                        Timer1.Enabled = True
                        Exit Sub
                    End If
                Else ' Poza jak numer znakowy nie jest czwartym to coś się z kalibracją stało
                    If ostatni = "06" Then
                        If temp = "30" Then
                            ostatni = ostatni & temp
                        Else
                            MsgBox("Błąd wskazań ilości paliwa" & vbCrLf & vbCrLf & "Proszę skalibrować sondę", MsgBoxStyle.Exclamation)
                            fKalibracja = False
                            Timer1.Enabled = True
                            Exit Sub
                        End If
                    Else
                        If ostatni = "" Then
                            MsgBox("Błąd wskazań ilości paliwa" & vbCrLf & vbCrLf & "Proszę skalibrować sondę", MsgBoxStyle.Exclamation)
                            fKalibracja = False
                            Timer1.Enabled = True
                            Exit Sub
                        Else
                            ostatni = ostatni + temp
                        End If
                    End If

                End If

                ' The loop stops after the sixth byte, even if more are waiting.
                fOCPRead = fOCPRead + 1

                If fOCPRead > 5 Then Exit While
            End While

            ' PrzeliczLitry gets the collected hex pairs, or an empty string when no byte arrived.
            ' proc is half its result, so 100 is shown as 50 %.
            Dim ilel As Double = PrzeliczLitry(ostatni)
            Dim proc As Double = ilel / 2

            If rdKalibracja1bak.Checked = True Then
                If txtBAK.Text = "" Then
                    MsgBox("Wartość testowa jest równa: " & ilel.ToString & vbCrLf & "co stanowi " & proc.ToString & " % pojemności baku")
                Else
                    MsgBox("Wartość testowa baku jest równa: " & ilel.ToString & vbCrLf & "co stanowi " & proc.ToString & " % pojemności baku")
                End If

            Else
                If txtBAK.Text = "" Or txtBAK_2.Text = "" Then
                    MsgBox("Wartość testowa jest równa: " & ilel.ToString & vbCrLf & "co stanowi " & proc.ToString & " % pojemności SUMY BAKÓW")
                Else
                    MsgBox("Wartość testowa baku jest równa: " & ilel.ToString & vbCrLf & "co stanowi " & proc.ToString & " % pojemności SUMY BAKÓW")
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        fKalibracja = False
        Timer1.Enabled = True

    End Sub

    Private Sub btnPlik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlik.Click
        fKalibracja = True
        Timer1.Enabled = False
        ' Pobranie danych z pliku wynikowego


        Dim oOFD As New System.Windows.Forms.OpenFileDialog
        With oOFD
            .Title = "Proszę wybrać plik wynikowy danych kalibracyjnych SuperVisor"
            .CheckFileExists = True
            .Filter = "Pliki wynikowe kailbracji sond cyfrowych SuperVisor|*.svksc"
            .DefaultExt = "svksc"
            .InitialDirectory = Application.StartupPath
            .Multiselect = False
        End With
        Dim strFilename As String
        If oOFD.ShowDialog() = DialogResult.OK Then
            strFilename = oOFD.FileName
        Else
            MsgBox("Nie wskazano żadnego pliku.")
            fKalibracja = False
            Timer1.Enabled = True
            Exit Sub
        End If
        'odczyt danych z strFilename
        Dim oread As System.IO.StreamReader
        Dim ilosclinii As Integer = 0
        Dim dataKalibracji, wartoscMAX, nrRejestracyjnyAuta, bakBiezacy, bakDrugi As String
        Dim OKinfo As String
        Try
            oread = System.IO.File.OpenText(strFilename)
            Dim currentLine As String = oread.ReadLine()
            Do While (Not currentLine Is Nothing)
                Select Case ilosclinii
                    Case 1
                        dataKalibracji = currentLine
                    Case 5
                        wartoscMAX = currentLine
                    Case 7
                        nrRejestracyjnyAuta = currentLine
                    Case 9
                        bakBiezacy = currentLine
                    Case 11
                        bakDrugi = currentLine
                End Select

                ilosclinii += 1
                currentLine = oread.ReadLine()
            Loop
        Catch ex As Exception
            MsgBox("Nie można otworzyć lub odczytac pliku." & vbCrLf & _
            "Proszę sprawdzić poprawność scieżki do pliku i czy plik" & _
            " istnieje, oraz czy posiadasz prawo do odczytu tego " & _
            "pliku lub katalogu.")
            fKalibracja = False
            Timer1.Enabled = True
            Exit Sub
        Finally
            ' oread stays Nothing when OpenText throws, hence the check before Close.
            If Not oread Is Nothing Then
                oread.Close()
            End If
        End Try

        ' Answering No leaves without sending anything and turns polling back on.
        If MsgBox("Czy na pewno chcesz kalibrować sondę zawartością tego pliku?", MsgBoxStyle.YesNo, "Sonda config") = MsgBoxResult.Yes Then
            oCP.ClearInputBuffer()
            Try
                oCP.Write(System.Text.ASCIIEncoding.ASCII.GetBytes(Pytanie_Czyszczenie))

                If (MsgBox("Kalibracja przygotowana wcisnij OK aby kontynuować") = MsgBoxResult.Ok) Then
                    oCP.ClearInputBuffer()
                    ' The saved calibration string is sent exactly as read from the file, without
                    ' going through SprawdzMonotonicznosc again.
                    oCP.Write(System.Text.ASCIIEncoding.ASCII.GetBytes(dataKalibracji))
                End If
            Catch ex As Exception
                MessageBox.Show("Nie można wysłać poleceń do portu COM === ")
            Finally

            End Try

            fOCPRead = 0
            fOCPLimit = 0
            Odpowiedz_oCP = ""

            Try
                ' This is the same $OK!/$ERR matcher as in btnKalibruj_Click, working on the same
                ' fields.
                While oCP.Read(1) <> -1 And Odpowiedz_oCP <> "$OK!" And Odpowiedz_oCP <> "$ERR" And fOCPLimit <= 4

                    fOCPRead = fOCPRead + 1
                    Dim temp As String = ""
                    temp = Convert.ToString(oCP.InputStream(0), 16)
                    ' Wynikiem jest $OK!
                    Select Case fOCPRead
                        Case 1
                            If Chr(conv_16(temp)) = "$" Then
                                Odpowiedz_oCP = Odpowiedz_oCP & Chr(conv_16(temp))
                            Else
                                fOCPRead = 0
                            End If
                        Case 2
                            If Chr(conv_16(temp)) = "O" Or Chr(conv_16(temp)) = "E" Then
                                Odpowiedz_oCP = Odpowiedz_oCP & Chr(conv_16(temp))
                            Else
                                Odpowiedz_oCP = IIf(Chr(conv_16(temp)) = "$", "$", "")
                                fOCPRead = Len(Odpowiedz_oCP)
                            End If
                        Case 3
                            If Odpowiedz_oCP & Chr(conv_16(temp)) = "$OK" Or Odpowiedz_oCP & Chr(conv_16(temp)) = "$ER" Then
                                Odpowiedz_oCP = Odpowiedz_oCP & Chr(conv_16(temp))
                            Else
                                Odpowiedz_oCP = IIf(Chr(conv_16(temp)) = "$", "$", "")
                                fOCPRead = Len(Odpowiedz_oCP)
                            End If

                        Case 4
                            If Odpowiedz_oCP & Chr(conv_16(temp)) = "$OK!" Or Odpowiedz_oCP & Chr(conv_16(temp)) = "$ERR" Then
                                Odpowiedz_oCP = Odpowiedz_oCP & Chr(conv_16(temp))
                            Else
                                Odpowiedz_oCP = IIf(Chr(conv_16(temp)) = "$", "$", "")
                                fOCPRead = Len(Odpowiedz_oCP)
                            End If
                        Case Else
                            If Odpowiedz_oCP <> "$OK!" Then
                                Odpowiedz_oCP = ""
                                fOCPRead = 0
                                fOCPLimit = fOCPLimit + 1
                            End If
                    End Select


                    If Odpowiedz_oCP = "$OK!" Then
                        If MsgBox("Kalibracja sondy została wysłana i przeprowadzona pozytywnie", MsgBoxStyle.MsgBoxRight, "Sonda config - wynik kalibracji") = MsgBoxResult.Ok Then
                            fKalibracja = False
                            ' Unlike btnKalibruj_Click, the table is cleared at once, because the
                            ' record written below carries no [TABELA] lines.
                            ListView1.Items.Clear()
                            ' Przywracanie wartości początkowych
                            IloscPomiarow = 1
                            'Przywcanie pomiarów - tabela zostaje tylko na żądanie jej wpisanie do pliku zapisu
                            Timer1.Enabled = True
                            btnKalibruj.Enabled = False
                            FullBak = 0
                            PrzelicznikBaku = 0
                            ' Inicjacja start programu
                            txtLitry.Text = "0"
                            txtLitry.Refresh()
                            txtLitry.Enabled = False
                            btnDodajPunktPomiaru.Enabled = True
                        End If
                        OKinfo = "Sonda przyjęła string kalibracyjny i dała się poprawnie skalibrować. Zwróciła komunikat >> $OK! <<"
                    ElseIf Odpowiedz_oCP = "$ERR" Then
                        MsgBox("Błąd Kalibracji", MsgBoxStyle.Exclamation, "Sonda config - wynik kalibracji")
                        btnKalibruj.Enabled = True
                        Timer1.Enabled = True
                        fKalibracja = False
                        Exit Sub
                    ElseIf fOCPRead > 4 Then
                        MsgBox("Bład z połączeniem", MsgBoxStyle.Exclamation, "Sonda config - wynik kalibracji")
                        btnKalibruj.Enabled = True
                        Timer1.Enabled = True
                        Exit Sub
                    End If

                End While
            Catch ex As Exception

            Finally

            End Try


            ' Wpysanie do pliku danych kalibracyjnych -> Informacja plus oczytana informacja z serial
            Dim CalibracjaKompletna As String = "[KALIBRACJA]"

            ' The new record repeats the values read from the file and adds OKinfo. OKinfo stays
            ' unset when no $OK! was matched, so that line is empty.
            CalibracjaKompletna = CalibracjaKompletna + vbCrLf + dataKalibracji

            CalibracjaKompletna = CalibracjaKompletna + vbCrLf + "[EFEKT PO KALIBRACJI]"

            CalibracjaKompletna = CalibracjaKompletna + vbCrLf + OKinfo

            CalibracjaKompletna = CalibracjaKompletna + vbCrLf + "[WARTOSC MAX]"

            CalibracjaKompletna = CalibracjaKompletna + vbCrLf + wartoscMAX

            CalibracjaKompletna = CalibracjaKompletna + vbCrLf + "[AUTO]"

            CalibracjaKompletna = CalibracjaKompletna + vbCrLf + nrRejestracyjnyAuta

            CalibracjaKompletna = CalibracjaKompletna + vbCrLf + "[POJEMNOSC BAKU BIEZACEGO]"

            CalibracjaKompletna = CalibracjaKompletna + vbCrLf + bakBiezacy

            CalibracjaKompletna = CalibracjaKompletna + vbCrLf + "[POJEMNOSC BAKU DRUGIEGO]"

            CalibracjaKompletna = CalibracjaKompletna + vbCrLf + bakDrugi

            ' WriteToFile gets the registration read from the file with "_z_pliku" appended, not
            ' the text of txtRejestracja.
            nrRejestracyjnyAuta = nrRejestracyjnyAuta & "_z_pliku"

            WriteToFile(CalibracjaKompletna, nrRejestracyjnyAuta)
        Else
            fKalibracja = False
            Timer1.Enabled = True
            Exit Sub
        End If
        fKalibracja = False
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills the table from the [TABELA] lines of a saved record, for btnKalibruj_Click to rebuild
    ''' the string. Afterwards no points can be added, because btnDodajPunktPomiaru is disabled.
    ''' </summary>
    Private Sub btnPobierzZPlikuDoTabeli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPobierzZPlikuDoTabeli.Click
        Try
            fKalibracja = True
            Timer1.Enabled = False
            ' Pobranie danych z pliku wynikowego


            Dim oOFD As New System.Windows.Forms.OpenFileDialog
            With oOFD
                .Title = "Proszę wybrać plik wynikowy danych kalibracyjnych SuperVisor"
                .CheckFileExists = True
                .Filter = "Pliki wynikowe kailbracji sond cyfrowych SuperVisor|*.svksc"
                .DefaultExt = "svksc"
                .InitialDirectory = Application.StartupPath
                .Multiselect = False
            End With
            Dim strFilename As String
            If oOFD.ShowDialog() = DialogResult.OK Then
                strFilename = oOFD.FileName
            Else
                MsgBox("Nie wskazano żadnego pliku.")
                Exit Sub
            End If

            Dim oread As System.IO.StreamReader
            Dim ilosclinii As Integer = 0
            Try
                oread = System.IO.File.OpenText(strFilename)
                Dim currentLine As String = oread.ReadLine()
                Do While (Not currentLine Is Nothing)
                    ' Dzielenie stringu linii
                    Dim line As String = currentLine
                    Dim split() As Char = {"|"c}
                    ' Lines are split on "|". A [TABELA] line with fewer than four fields makes
                    ' the index throw, which lands in the catch below with the file-read message.
                    Dim tabelka() As String = line.Split(split)

                    ' Rows are appended to whatever the table already holds, and the count check
                    ' below covers all of them.
                    If tabelka(0) = "[TABELA]" Then
                        Dim item As New ListViewItem()
                        item.Text = tabelka(1)
                        item.SubItems.Add(tabelka(2))
                        item.SubItems.Add(tabelka(3))

                        ListView1.Items.Add(item)
                    End If
                    currentLine = oread.ReadLine()
                Loop
                ' Sprawdzenie czy TABELA z pliku jest poprawna
                If ListView1.Items.Count < 5 Or ListView1.Items.Count > 98 Then
                    ' Counts outside 5 to 98 are refused and the whole table is emptied, including
                    ' rows that were there before the load. Above 98 the too-many message is
                    ' shown, below 5 the too-few one.
                    If ListView1.Items.Count > 5 Then
                        MsgBox("W pliku jest za dużo pozycji dla tabeli!")
                        ListView1.Items.Clear()
                        Exit Sub
                    Else
                        MsgBox("W pliku jest za mało pozycji dla tabeli!")
                        ListView1.Items.Clear()
                        Exit Sub
                    End If
                Else
                    MsgBox("Pamietaj o poprawnym wprowadzeniu danych: nr rejestracyjny oraz pojemności baków")
                    btnDodajPunktPomiaru.Enabled = False
                    btnKalibruj.Enabled = True
                    ' Restores the rule that IloscPomiarow is the row count plus one, which
                    ' btnKalibruj_Click relies on when slicing its string.
                    IloscPomiarow = ListView1.Items.Count + 1

                End If


            Catch ex As Exception
                MsgBox("Nie można otworzyć lub odczytac pliku." & vbCrLf & _
                "Proszę sprawdzić poprawność scieżki do pliku i czy plik" & _
                " istnieje, oraz czy posiadasz prawo do odczytu tego " & _
                "pliku lub katalogu.")
                fKalibracja = False
                Timer1.Enabled = True
                Exit Sub
            Finally
                If Not oread Is Nothing Then
                    oread.Close()
                End If
            End Try
        Catch ex As Exception

        Finally
            ' Polling resumes however the load ends, also when no file was chosen.
            fKalibracja = False
            Timer1.Enabled = True
        End Try


    End Sub

    ''' <summary>
    ''' A space as the last character is refused by removing it, which runs this handler again. An
    ''' empty box makes Substring(-1, 1) throw, the catch swallows it, and clearing the field shows
    ''' no message.
    ''' </summary>
    Private Sub txtRejestracja_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRejestracja.TextChanged
        Dim r As New System.Text.RegularExpressions.Regex("( )")
        Try
            If r.IsMatch(txtRejestracja.Text.Substring(txtRejestracja.Text.Length - 1, 1)) Then
                MsgBox("Błąd wprowadzanych danych." & vbCrLf & vbCrLf & _
                "Nr rejestracji nie może zawierać spacji!", MsgBoxStyle.Exclamation, "Sonda config")
                Dim temp As String = txtRejestracja.Text.Substring(0, txtRejestracja.Text.Length - 1)
                txtRejestracja.Text = temp
                txtRejestracja.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
