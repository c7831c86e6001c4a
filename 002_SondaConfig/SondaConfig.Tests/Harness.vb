Imports System.Diagnostics
Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the forms as a user would: a timer answers each dialog that opens, private handlers are
''' called by reflection, and the probe stand-in runs behind a pseudo-terminal linked as COM1 in a
''' fresh working directory.
''' </summary>
Module Harness
    Private Const Dowolne As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private ReadOnly Uruchomione As New List(Of Process)

    Public Sub Wywolaj(ByVal obj As Object, ByVal nazwa As String)
        obj.GetType().GetMethod(nazwa, Dowolne).Invoke(obj, New Object() {obj, EventArgs.Empty})
    End Sub

    Private Function Pole(ByVal obj As Object, ByVal nazwa As String) As Object
        Dim typ As Type = obj.GetType()
        Do Until typ.GetField(nazwa, Dowolne) IsNot Nothing
            typ = typ.BaseType
        Loop
        Return typ.GetField(nazwa, Dowolne).GetValue(obj)
    End Function

    ''' <summary>
    ''' Stops the stand-in; with formy:=True also disposes every form the test left open.
    ''' </summary>
    Public Sub Zatrzymaj(Optional ByVal formy As Boolean = False)
        For Each p As Process In Uruchomione
            Try
                p.Kill()
            Catch ex As Exception
                ' It has ended already.
            End Try
        Next
        Uruchomione.Clear()
        If formy Then
            For Each okno As Form In Application.OpenForms.Cast(Of Form).ToList()
                okno.Dispose()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Starts the probe stand-in with the height (mm, or "status N") and its other arguments.
    ''' </summary>
    Public Sub Sonda(ByVal poczatkowa As String, ByVal ParamArray argumenty() As String)
        Zatrzymaj()
        Dim katalog As String = Path.Combine(Path.GetTempPath(), "sonda" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(katalog)
        Environment.CurrentDirectory = katalog
        Wysokosc(poczatkowa)
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StandIns.exe")
        Uruchomione.Add(Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & katalog & "/COM1 ""EXEC:mono " & exe & " probe " & katalog & "/height " & String.Join(" ", argumenty) & """") With {.UseShellExecute = False}))
        For i As Integer = 1 To 100
            If File.Exists("COM1") Then Exit For
            Threading.Thread.Sleep(50)
        Next
    End Sub

    Public Sub Wysokosc(ByVal mm As String)
        File.WriteAllText(Path.Combine(Environment.CurrentDirectory, "height"), mm)
    End Sub

    ''' <summary>
    ''' Runs akcja while a timer answers each modal dialog that opens, in order: the text of the
    ''' button to click, or for a file dialog the file to open or "Cancel" ("OK" when none is left).
    ''' Returns each dialog's message (a message box) or title.
    ''' </summary>
    Public Function Odpowiadajac(ByVal akcja As Action, ByVal ParamArray odpowiedzi() As String) As List(Of String)
        Dim teksty As New List(Of String)
        Dim kolejka As New Queue(Of String)(odpowiedzi)
        Dim widziane As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim zegar As New Timer With {.Interval = 50}
        AddHandler zegar.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If widziane.Contains(okno) OrElse Not okno.Visible OrElse Not okno.Modal Then Continue For
                                       widziane.Add(okno)
                                       Dim odpowiedz As String = If(kolejka.Count > 0, kolejka.Dequeue(), "OK")
                                       Dim typ As String = okno.GetType().Name
                                       teksty.Add(If(typ = "MessageBoxForm", CStr(Pole(okno, "msgbox_text")), okno.Text))
                                       If typ = "DialogForm" AndAlso TypeOf Pole(okno, "owner") Is FileDialog AndAlso odpowiedz <> "Cancel" Then
                                           Dim dialog As Object = Pole(okno, "owner")
                                           CType(Pole(dialog, "fileNameComboBox"), ComboBox).Text = odpowiedz
                                           odpowiedz = CType(Pole(dialog, "openSaveButton"), Button).Text.Replace("&", "")
                                       End If
                                       Dim przycisk As Button = Przyciski(okno).First(Function(b) b.Text.Replace("&", "") = odpowiedz)
                                       okno.BeginInvoke(New MethodInvoker(AddressOf przycisk.PerformClick))
                                   Next
                               End Sub
        zegar.Start()
        Try
            akcja()
        Finally
            zegar.Dispose()
        End Try
        Return teksty
    End Function

    Private Function Przyciski(ByVal c As Control) As IEnumerable(Of Button)
        Return c.Controls.OfType(Of Button)().Concat(c.Controls.Cast(Of Control).SelectMany(AddressOf Przyciski))
    End Function

    ''' <summary>
    ''' Opens frmKal1Sondy on COM1 through the Options dialog, with its timer stopped so that the
    ''' test ticks it.
    ''' </summary>
    Public Function Kalibracja() As frmKal1Sondy
        IloscPomiarow = 1
        fKalibracja = False
        Dim frm As New frmKal1Sondy
        Odpowiadajac(AddressOf frm.Show, "OK")
        frm.Timer1.Enabled = False
        Return frm
    End Function
End Module
