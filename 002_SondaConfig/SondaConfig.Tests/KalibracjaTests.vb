Imports System.IO

''' <summary>
''' frmKal1Sondy against the probe stand-in: jobs S4 to S9 and S11.
''' </summary>
Public Class KalibracjaTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Zatrzymaj(True)
    End Sub

    ''' <summary>
    ''' Sets the probe height, lets the form read it, enters the litres drained and adds the point.
    ''' </summary>
    Private Function Punkt(ByVal frm As frmKal1Sondy, ByVal mm As String, ByVal litry As String) As List(Of String)
        Wysokosc(mm)
        Wywolaj(frm, "Timer1_Tick")
        ' Nothing leaves the litres box unchanged; the first point of each table uses this at the
        ' starting height, before anything is drained.
        If litry IsNot Nothing Then frm.txtLitry.Text = litry
        ' An empty list means the point was accepted with no message, and each rejection below
        ' shows exactly one message box, which the tests read with Single.
        Return Odpowiadajac(AddressOf frm.btnDodajPunktPomiaru.PerformClick)
    End Function

    ''' <summary>
    ''' Reads and removes the one file that the form wrote beside the program for this registration.
    ''' </summary>
    Private Function Zapis(ByVal koncowka As String) As String
        ' Single fails when the form wrote no file or more than one, so this finds the file and
        ' also checks that one calibration wrote exactly one; the files go to the program folder,
        ' not to the fresh working directory.
        Dim nazwa As String = Directory.GetFiles(Application.StartupPath, "*_" & koncowka & ".svksc").Single()
        Zapis = File.ReadAllText(nazwa)
        ' Every test shares the program folder, so deleting the file keeps the Single checks in
        ' later tests valid.
        File.Delete(nazwa)
    End Function

    Private Function Plik(ByVal ParamArray linie() As String) As String
        ' The file goes into the fresh working directory that Sonda made, under a GUID name so
        ' that several files in one test never clash; the file dialog is given this full path.
        Dim nazwa As String = Path.Combine(Environment.CurrentDirectory, Guid.NewGuid().ToString("N") & ".svksc")
        File.WriteAllLines(nazwa, linie)
        Return nazwa
    End Function

    <Fact>
    Public Sub S4_HeightStatusOrNoReplyFromTheProbe()
        Sonda("350.0")
        Dim frm As frmKal1Sondy = Kalibracja()
        Wywolaj(frm, "Timer1_Tick")
        ' A reply of 350.0 is shown with four integer digits and a decimal comma.
        Assert.Equal("0350,0 mm", frm.lblWYSmm.Text)
        Wysokosc("status 2")
        Wywolaj(frm, "Timer1_Tick")
        ' A status reply replaces the height with a message instead of a number.
        Assert.Equal("Brak pomiaru w czujniku POMIAROWYM", frm.lblWYSmm.Text)
        Sonda("0", "--test")
        Dim niema As frmKal1Sondy = Kalibracja()
        Wywolaj(niema, "Timer1_Tick")
        Assert.Equal("Uszokdzona SONDA!.", niema.lblWYSmm.Text)
    End Sub

    <Fact>
    Public Sub S5_TableTakesOnlyFallingHeightsAndRisingLitres()
        Sonda("350.0")
        Dim frm As frmKal1Sondy = Kalibracja()
        ' A space typed into the registration brings one error box and is removed from the text.
        Assert.Equal({"Błąd wprowadzanych danych." & vbCrLf & vbCrLf & "Nr rejestracji nie może zawierać spacji!"}, Odpowiadajac(Sub() frm.txtRejestracja.Text = "WX "))
        Assert.Equal("WX", frm.txtRejestracja.Text)
        Assert.Empty(Punkt(frm, "350.0", Nothing))
        ' A non-digit in the litres box brings one message, and only the digits stay.
        Assert.Single(Odpowiadajac(Sub() frm.txtLitry.Text = "1a"))
        Assert.Equal("1", frm.txtLitry.Text)
        ' Accepted: the height falls from 350 to 300 and the litres rise to 10.
        Assert.Empty(Punkt(frm, "300.0", "10"))
        ' Rejected because 5 litres is less than the 10 already drained.
        Assert.StartsWith("Błąd wskazania litrów", Punkt(frm, "250.0", "5").Single())
        ' Rejected because 320 mm is above the last accepted 300 mm.
        Assert.StartsWith("Błąd wskazania wysokości", Punkt(frm, "320.0", "20").Single())
        ' A height of 0.8 mm counts as the bottom of the tank and is refused.
        Assert.StartsWith("Poziom mierzonej cieczy osiągnął minimum", Punkt(frm, "0.8", "20").Single())
        Assert.StartsWith("Proszę uzupełnić dane", Punkt(frm, "status 2", "20").Single())
        ' Only the two accepted rows remain, and column 2 holds the height text.
        Assert.Equal({"0350,0 mm", "0300,0 mm"}, frm.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))

        frm.btnCzysc.PerformClick()
        Assert.Equal(0, frm.ListView1.Items.Count)
        ' Clearing the table also resets the point counter to 1.
        Assert.Equal(1, IloscPomiarow)
        frm.txtBAK.Text = "80"
        ' With the table empty, a tank size alone does not enable calibration.
        Assert.False(frm.btnKalibruj.Enabled)

        frm.rdKalibracja2bak.Checked = True
        frm.txtBAK.Text = "30"
        frm.txtBAK_2.Text = "70"
        ' With two tanks the maximum is the first tank's share of 200: 30 / (30 + 70) × 200 = 60,
        ' shown with a leading space.
        Assert.Equal(" 60", frm.txtMAX.Text)
    End Sub

    <Fact>
    Public Sub S6_KalibrujSendsTheTableAndWritesTheFile()
        Sonda("350.0")
        Dim frm As frmKal1Sondy = Kalibracja()
        frm.txtRejestracja.Text = "TEST-6"
        frm.txtBAK.Text = "100"
        Punkt(frm, "350.0", Nothing)
        Punkt(frm, "300.0", "10")
        Punkt(frm, "250.0", "20")
        Punkt(frm, "200.0", "30")
        Punkt(frm, "150.0", "40")

        ' The probe answers $ERR for a registration that is not all letters and digits.
        Assert.Equal("Błąd Kalibracji", Odpowiadajac(AddressOf frm.btnKalibruj.PerformClick, "OK", "OK").Last())
        ' After the probe refuses, the form restarts its timer, clears fKalibracja and writes no
        ' file for the refused registration.
        Assert.True(frm.Timer1.Enabled And Not fKalibracja)
        Assert.Empty(Directory.GetFiles(Application.StartupPath, "*_TEST-6.svksc"))

        frm.txtRejestracja.Text = "TEST6"
        ' The same table is sent again with a registration of only letters and digits; two dialogs
        ' are answered with OK, and the second one carries the result.
        Dim teksty As List(Of String) = Odpowiadajac(AddressOf frm.btnKalibruj.PerformClick, "OK", "OK")

        Assert.Equal("Kalibracja sondy została wysłana i przeprowadzona pozytywnie", teksty(1))
        ' Heights are in ascending tenths of a millimetre, with a 0/0 row first and a 9999/220 row
        ' last; each volume is the litres left, scaled so that a full tank is 200, so at 150.0 mm
        ' (100 − 40) × 200 / 100 = 120.
        Assert.Equal("$BEGIN!WYS_$H00000!OBJ_$V00000!$NEXT!WYS_$H01500!OBJ_$V00120!$NEXT!WYS_$H02000!OBJ_$V00140!$NEXT!WYS_$H02500!OBJ_$V00160!" &
                     "$NEXT!WYS_$H03000!OBJ_$V00180!$NEXT!WYS_$H03500!OBJ_$V00200!$NEXT!WYS_$H09999!OBJ_$V00220!$REJESTR!$TEST6!$END!", Pytanie_Kalibracja)
        Dim tresc As String = Zapis("TEST6")
        Assert.Contains(">> $OK! <<", tresc)
        ' Each row is saved as number, litres and height text; the fifth row drained 40 litres at
        ' 150.0 mm.
        Assert.Contains("[TABELA]|5|40|0150,0 mm", tresc)
    End Sub

    <Fact>
    Public Sub S7_UncalibratedProbeAsksForCalibration()
        Sonda("350.0")
        Dim frm As frmKal1Sondy = Kalibracja()
        Dim teksty As List(Of String) = Odpowiadajac(AddressOf frm.btnLitry.PerformClick, "OK", "OK")
        ' Before any calibration, the litres check reports that the probe needs calibrating.
        Assert.Equal("Błąd wskazań ilości paliwa" & vbCrLf & vbCrLf & "Proszę skalibrować sondę", teksty(1))
    End Sub

    <Fact>
    Public Sub S8_CalibrationFromFileThenLitresShowIt()
        Sonda("500.0")
        Dim frm As frmKal1Sondy = Kalibracja()
        ' The file is in calibration format: the string to send, the maximum, the registration
        ' under [AUTO] and the tank size.
        Dim nazwa As String = Plik("[KALIBRACJA]", "$BEGIN!WYS_$H00000!OBJ_$V00000!$NEXT!WYS_$H09999!OBJ_$V00200!$REJESTR!$PLIK8!$END!",
                                   "[EFEKT PO KALIBRACJI]", "", "[WARTOSC MAX]", "200", "[AUTO]", "PLIK8", "[POJEMNOSC BAKU BIEZACEGO]", "100")

        Dim zly As String = Plik("[KALIBRACJA]", "$BEGIN!WYS_$H00000!OBJ_$V00000!$NEXT!WYS_$H09999!OBJ_$V00200!$REJESTR!$PLIK-8!$END!")
        ' The answers are the file to open, Yes, then OK twice; this file's registration has a
        ' dash, which the probe refuses, so the last message is the calibration error.
        Assert.Equal("Błąd Kalibracji", Odpowiadajac(AddressOf frm.btnPlik.PerformClick, zly, "Yes", "OK", "OK").Last())
        Assert.True(frm.Timer1.Enabled And Not fKalibracja)

        Dim teksty As List(Of String) = Odpowiadajac(AddressOf frm.btnPlik.PerformClick, nazwa, "Yes", "OK", "OK")
        ' The fourth dialog carries the result, and the saved copy is named from the registration
        ' with a _z_pliku ending.
        Assert.Equal("Kalibracja sondy została wysłana i przeprowadzona pozytywnie", teksty(3))
        Assert.StartsWith("[KALIBRACJA]" & vbCrLf & "$BEGIN!WYS_$H00000!", Zapis("PLIK8_z_pliku"))

        teksty = Odpowiadajac(AddressOf frm.btnLitry.PerformClick, "OK", "OK")
        ' The file's maximum is 200, so a test value of 100 is 50 % of the tank.
        Assert.Equal("Wartość testowa jest równa: 100" & vbCrLf & "co stanowi 50 % pojemności baku", teksty(1))
    End Sub

    <Fact>
    Public Sub S9_TableFromFileNeedsFiveRows()
        Sonda("350.0")
        Dim frm As frmKal1Sondy = Kalibracja()
        ' Builds five rows with litres 10 to 50 and heights from 350.0 mm down to 150.0 mm, in the
        ' same format the form saves.
        Dim wiersze As String() = Enumerable.Range(1, 5).Select(Function(i) "[TABELA]|" & i & "|" & (i * 10) & "|0" & (400 - i * 50) & ",0 mm").ToArray()

        ' Loading a full table ends with a reminder to enter the registration and tank sizes, and
        ' the timer runs again.
        Assert.Equal("Pamietaj o poprawnym wprowadzeniu danych: nr rejestracyjny oraz pojemności baków", Odpowiadajac(AddressOf frm.btnPobierzZPlikuDoTabeli.PerformClick, Plik(wiersze)).Last())
        Assert.Equal(5, frm.ListView1.Items.Count)
        Assert.Equal("0150,0 mm", frm.ListView1.Items(4).SubItems(2).Text)
        Assert.True(frm.Timer1.Enabled And Not fKalibracja)
        frm.txtRejestracja.Text = "PO777"
        frm.txtBAK.Text = "80"
        Assert.Equal("Kalibracja sondy została wysłana i przeprowadzona pozytywnie", Odpowiadajac(AddressOf frm.btnKalibruj.PerformClick, "OK", "OK")(1))
        ' With an 80-litre tank the scale changes: at 150.0 mm (80 − 50) × 200 / 80 = 75, and at
        ' 350.0 mm (80 − 10) × 200 / 80 = 175.
        Assert.Equal("$BEGIN!WYS_$H00000!OBJ_$V00000!$NEXT!WYS_$H01500!OBJ_$V00075!$NEXT!WYS_$H02000!OBJ_$V00100!$NEXT!WYS_$H02500!OBJ_$V00125!" &
                     "$NEXT!WYS_$H03000!OBJ_$V00150!$NEXT!WYS_$H03500!OBJ_$V00175!$NEXT!WYS_$H09999!OBJ_$V00220!$REJESTR!$PO777!$END!", Pytanie_Kalibracja)
        ' This call only removes the file, so later Single checks in the folder stay valid.
        Zapis("PO777")

        frm.btnCzysc.PerformClick()
        ' Four rows are too few, so the table stays empty and the timer runs again.
        Assert.Equal("W pliku jest za mało pozycji dla tabeli!", Odpowiadajac(AddressOf frm.btnPobierzZPlikuDoTabeli.PerformClick, Plik(wiersze.Take(4).ToArray())).Last())
        Assert.Equal(0, frm.ListView1.Items.Count)
        Assert.True(frm.Timer1.Enabled And Not fKalibracja)
        ' Cancelling the file dialog gives the no-file message and also leaves the timer running.
        Assert.Equal("Nie wskazano żadnego pliku.", Odpowiadajac(AddressOf frm.btnPobierzZPlikuDoTabeli.PerformClick, "Cancel").Last())
        Assert.True(frm.Timer1.Enabled And Not fKalibracja)

        ' A probe that does not answer the calibration.
        Sonda("0", "--test")
        Dim cicha As frmKal1Sondy = Kalibracja()
        ' Only the file name is queued, so every later dialog is answered with the default OK.
        Odpowiadajac(AddressOf cicha.btnPobierzZPlikuDoTabeli.PerformClick, Plik(wiersze))
        cicha.txtRejestracja.Text = "PO778"
        cicha.txtBAK.Text = "80"
        ' Against a probe that does not answer, calibration still restarts the timer and, as Zapis
        ' checks, still writes exactly one file.
        Odpowiadajac(AddressOf cicha.btnKalibruj.PerformClick, "OK")
        Assert.True(cicha.Timer1.Enabled And Not fKalibracja)
        Zapis("PO778")
    End Sub

    <Fact>
    Public Sub S11_LogoOpensAbout()
        Sonda("350.0")
        Dim frm As frmKal1Sondy = Kalibracja()
        ' The handler is private, so it is called by reflection; its modal About box is closed
        ' with the default OK, and its title is returned.
        Assert.Equal({"O programie"}, Odpowiadajac(Sub() Wywolaj(frm, "PictureBox1_Click")))
    End Sub
End Class
