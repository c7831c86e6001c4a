''' <summary>
''' Main menu. It hides itself while another form is open; those forms show a new frmMain when
''' they end. Closing any frmMain ends the program.
''' </summary>
Partial Public Class frmMain
    Private oHelp As New frmHelp

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Wersja()
    End Sub

    Private Sub btnKalibracja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKalibracja.Click
        Dim oFrm As New frmKal1Sondy
        Me.Hide()
        oFrm.Show()
    End Sub

    ''' <summary>
    ''' The Tag of each test button (1, 2 or 3) becomes TestPracy, which frmTestPracy reads.
    ''' </summary>
    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest1.Click, btnTest2.Click, btnTest3.Click
        TestPracy = CInt(CType(sender, Button).Tag)
        Dim oFrm As New frmTestPracy
        Me.Hide()
        oFrm.Show()
    End Sub

    ''' <summary>
    ''' The same frmHelp is shown each time, so its text is filled only once.
    ''' </summary>
    Private Sub btnPomoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPomoc.Click
        If oHelp.IsDisposed Then oHelp = New frmHelp
        oHelp.Show()
    End Sub

    Private Sub btnKoniec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKoniec.Click
        Me.Close()
    End Sub

    Private Sub frmMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Application.Exit()
    End Sub

End Class
