''' <summary>
''' The start, the main menu, help, the Options dialog and the way back: jobs S1 to S3, S10 and S12.
''' </summary>
Public Class MenuTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Zatrzymaj(True)
    End Sub

    Private Function Widoczne() As IEnumerable(Of Form)
        Return Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible)
    End Function

    ''' <summary>
    ''' Opens frmTestPracy in the given mode on COM1 through the Options dialog, with its timer
    ''' stopped so that the test ticks it.
    ''' </summary>
    Private Function Test(ByVal tryb As Integer) As frmTestPracy
        ' TestPracy must be set before the form is built, because frmTestPracy reads its mode from
        ' it.
        TestPracy = tryb
        Dim frm As New frmTestPracy
        ' OK confirms the Options dialog that the form opens when it is shown.
        Odpowiadajac(AddressOf frm.Show, "OK")
        frm.Timer1.Enabled = False
        ' One manual tick fills the labels from a single read.
        Wywolaj(frm, "Timer1_Tick")
        Return frm
    End Function

    <Fact>
    Public Sub S1_StartShowsTheMenu()
        ' The application class is built through its non-public constructor and asked for its main
        ' form, as the program's start would do, but no message loop is run.
        Dim app As Object = Activator.CreateInstance(GetType(frmMain).Assembly.GetType("Sonda_Config.My.MyApplication"), True)
        app.GetType().GetMethod("OnCreateMainForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(app, Nothing)
        Dim menu As frmMain = app.GetType().GetProperty("MainForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(app)
        menu.Show()
        ' The menu title comes from Wersja, the same text frmAbout shows.
        Assert.Equal(Wersja(), menu.Text)
        Assert.Equal({"Kalibracja", "Test pracy 1 sondy", "Test pracy 2 sond", "Test pracy pływaka", "Pomoc", "Koniec"},
                     {menu.btnKalibracja, menu.btnTest1, menu.btnTest2, menu.btnTest3, menu.btnPomoc, menu.btnKoniec}.Select(Function(b) b.Text))
    End Sub

    <Fact>
    Public Sub S2_HelpIsFilledOnceAndOkHidesIt()
        Dim menu As New frmMain
        menu.Show()
        menu.btnPomoc.PerformClick()
        Dim pomoc As frmHelp = Widoczne().OfType(Of frmHelp).Single()
        Dim wiersze As Integer = pomoc.lbAsync.Items.Count
        Assert.Equal(Wersja(), pomoc.Text)
        Assert.Equal("Po uruchomieniu programu wybierz jedna z opcji:", pomoc.lbAsync.Items(0))
        pomoc.Button1.PerformClick()
        Assert.False(pomoc.Visible)
        ' A second click shows the same hidden frmHelp, so its row count must not grow.
        menu.btnPomoc.PerformClick()
        Assert.True(pomoc.Visible)
        Assert.Equal(wiersze, pomoc.lbAsync.Items.Count)
    End Sub

    <Fact>
    Public Sub S3_OptionsOfferFreePortsAndCancelReturnsToTheMenu()
        ' Only COM1 and COM3 are marked free, so Options must list exactly those two.
        mComs = {True, False, True, False}
        Dim opcje As New Options
        opcje.Show()
        Assert.Equal({"COM1", "COM3"}, opcje.ComboBox1.Items.Cast(Of String))
        Assert.Equal({"Even", "Odd", "None", "Mark"}, opcje.ComboBox4.Items.Cast(Of String))
        Assert.Equal({"COM1", "115200", "8", "None", "1"}, {opcje.ComboBox1, opcje.ComboBox2, opcje.ComboBox3, opcje.ComboBox4, opcje.ComboBox5}.Select(Function(c) CStr(c.SelectedItem)))
        ' Showing the dialog and closing it without OK leaves bGo False.
        Assert.False(opcje.bGo)
        opcje.Close()

        Sonda("0")
        TestPracy = 1
        Dim frm As New frmTestPracy
        ' Cancelling Options closes the test form and brings back a menu, which is then the only
        ' visible form.
        Odpowiadajac(AddressOf frm.Show, "Anuluj")
        Assert.Equal(GetType(frmMain), Widoczne().Single().GetType())
        Dim kal As New frmKal1Sondy
        Odpowiadajac(AddressOf kal.Show, "Anuluj")
        ' A cancelled calibration form is neither visible nor polling.
        Assert.False(kal.Visible Or kal.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub S10_TestPracyShowsWhatTheRegistrarSends()
        Sonda("0", "--test", "40", "fe", "80")
        Dim dwie As frmTestPracy = Test(2)
        Assert.Equal({"64", "Nie podłączona sonda 2, sonda 1 OK", "128"}, {dwie.lblSonda1.Text, dwie.lblSonda2.Text, dwie.lblSuma.Text})
        Sonda("0", "--test", "fc")
        ' The same fc byte reads as a calibration error in mode 1 but as 252 in mode 3.
        Assert.Equal("Błąd kalibracji sondy", Test(1).lblSonda1.Text)
        Assert.Equal("252", Test(3).lblSonda1.Text)
        Sonda("0")
        Assert.Equal("Brak komunikacji podłącz rejestrator lub włącz silnik", Test(1).lblSonda1.Text)
    End Sub

    <Fact>
    Public Sub S12_KoniecReturnsToTheMenuAndTheMenuEndsTheProgram()
        Sonda("350.0")
        Dim frm As frmKal1Sondy = Kalibracja()
        ' Yes confirms leaving, so the calibration form hides and a new frmMain appears.
        Odpowiadajac(AddressOf frm.btnKoniec.PerformClick, "Yes")
        Dim menu As frmMain = Widoczne().OfType(Of frmMain).Single()
        Assert.False(frm.Visible)

        menu.btnKoniec.PerformClick()
        ' Closing that menu raises Closed, and its Application.Exit disposes every open form,
        ' including the hidden calibration form.
        Assert.True(menu.IsDisposed And frm.IsDisposed)
        ' Takes the quit message that Application.Exit posted, so later dialogs in this thread run.
        Application.DoEvents()
    End Sub
End Class
