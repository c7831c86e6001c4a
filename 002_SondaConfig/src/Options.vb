''' <summary>
''' Port settings asked before calibration and each test. bGo is True only when confirmed with OK.
''' </summary>
Partial Public Class Options
    Public bGo As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Lists COM1 to COM4 where mComs marks the port free and preselects 115200, 8, None, 1.
    ''' </summary>
    Private Sub Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For i As Integer = 0 To 3
            If mComs(i) Then ComboBox1.Items.Add("COM" & (i + 1))
        Next
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
        btnOK.Enabled = ComboBox1.Items.Count > 0
        ComboBox2.SelectedItem = "115200"
        ComboBox3.SelectedItem = "8"
        ComboBox4.SelectedItem = "None"
        ComboBox5.SelectedIndex = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        bGo = True
        Me.Close()
    End Sub

End Class
