' A help window for the probe configuration program: on load it fills the list box lbAsync with
' fixed Polish instructions and sets the window title from Wersja(). The instructions cover
' calibration, testing one or two probes and testing a float. The button hides the form instead of
' closing it, so the same instance and its filled list can be shown again.
Partial Public Class frmHelp

    ''' <summary>
    ''' The designer-generated InitializeComponent must run first, because it creates lbAsync and
    ''' Button1, which the Load handler fills and the click handler uses.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Hide keeps the form object and its list alive. A later Show reuses them, and Load does not
    ''' fire again on that instance, so the help lines are not added a second time.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Hide()
    End Sub

    Private Sub frmHelp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list is filled once per form instance, when the form is first shown. WpiszTextHelp
        ' only adds items and never clears them, so calling it again on the same instance would
        ' repeat every line.
        Call WpiszTextHelp()
        ' The title bar shows whatever string Wersja() returns. Its value is computed each time a
        ' new instance loads.
        Me.Text = Wersja()
    End Sub

    ''' <summary>
    ''' Each list item is one display line, and the empty strings act as blank spacer rows. The long
    ''' sentences are split across several items by hand, so the text reads as wrapped paragraphs
    ''' inside the list box.
    ''' </summary>
    Private Sub WpiszTextHelp()
        lbAsync.Text = ""
        lbAsync.Items.Add("Po uruchomieniu programu wybierz jedna z opcji:")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("1. Kalbracja")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("Program przeznaczony do kalibracji sondy cyfrowej. ")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("W celu skalibrowania sondy cyfrowej należy podlączyc ją najpierw do przystawki  ")
        lbAsync.Items.Add("serwisowej, która musi byc podlączona do komputera ")
        lbAsync.Items.Add("przy pomocy przewodu RS 232.")
        lbAsync.Items.Add("")
        ' The text tells the user to enter 200 in the MAX field when calibrating a single probe.
        ' Vehicles with two probes are sent to an outside contact instead.
        lbAsync.Items.Add("W przypadku pojedynczej sondy w pole wartość MAX należy wpisać liczbę 200, w  ")
        lbAsync.Items.Add("przypadku kalibrowania auta z 2 sondami w tej chwili")
        lbAsync.Items.Add("koniecznie należy się skontaktować z Janem Kowalskim tel: 555 00 00 00  ")
        lbAsync.Items.Add("oraz należy przygotować i podać precyzyjne informacje dotyczące pojemności każdego z baków. ")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("Przy kalibracji sonda automatycznie podaje wynik wysykości słupa cieczy w baku  ")
        lbAsync.Items.Add("w milimetrach należy wpisać aktualną ilość paliwa w baku i każdorazowa zatwierdzać ")
        lbAsync.Items.Add("klawiszem DODAJ PUNKT POMIARU. W sposób automatyczny utworzy sie w uwczas tabela ")
        lbAsync.Items.Add("kalibracyjna. Po zakończeniu wcisnąc przycisk KALIBRUJ")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("UWAGI:")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("- Początek kalibracji musi być zawsze z pełnego baku (techniką upustu)")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("- W tabelkę wpisuje się wartości w litrach upuszczonych")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("- Po wciśnięciu klawisza KALIBRUJ pojawi się komunikat potwierdzający poprawność ")
        lbAsync.Items.Add("tabeli kalibracji, po zaakceptowaniu któergo program poinformuje ")
        lbAsync.Items.Add("czy kalibracja przebiegła pomyślnie.")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("- W przypadku popełnienia jakiego kolwiek błędnego wpisu w litrach jest niezbędne  ")
        lbAsync.Items.Add("powtórzenie całej kalibracji od początku!")
        lbAsync.Items.Add("")
        ' The stated limits are a minimum of 10 calibration points (20 recommended) and a maximum
        ' of 98. This form only displays these limits and does not enforce them.
        lbAsync.Items.Add("- Minimalna ilość pomiarów - 10, zalecana co najmniej 20")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("- Maxymalna ilość pomiarów - 98")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("2. Test pracy 1 sondy")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("Po podłączeniu sndy do rejestratora i włączeniu silnika i uruchomieniu tej opcji ")
        lbAsync.Items.Add("program bezpośrednio co sekundę odczytuje poziom paliwa w baku. ")
        lbAsync.Items.Add("")
        ' The help asks the user to multiply the reading by half the tank capacity to get litres.
        ' For example, a reading of 1.2 on a 400 litre tank gives 1.2 × 200 = 240 litres.
        lbAsync.Items.Add("W celu otrzymania wartości w litrach należy otrzymaną liczbę pomnożyć przez 0.5 ")
        lbAsync.Items.Add("pojemności baku")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("3. Test pracy 2 sond")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("Po podłączeniu sndy do rejestratora i włączeniu silnika i uruchomieniu tej opcji ")
        lbAsync.Items.Add("program bezpośrednio co sekundę odczytuje poziom paliwa w obu ")
        lbAsync.Items.Add("bakach oraz ich sumę. ")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("W celu otrzymania wartości w litrach należy otrzymane liczby pomnożyć przez 0.5 ")
        lbAsync.Items.Add("pojemności danego baku")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("4. Test pracy pływaka")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("Po podłączeniu pływaka do rejestratora i włączeniu silnika i uruchomieniu tej opcji ")
        lbAsync.Items.Add("program bezpośrednio co sekundę odczytuje poziom paliwa w baku. ")
        lbAsync.Items.Add("")
        ' Unlike the probe tests, the float test reports its value as a percentage of the tank
        ' level.
        lbAsync.Items.Add("Otrzymana wartość jest liczbą w procentach wskazująca poziom paliwa w baku.")
        lbAsync.Items.Add("")
        lbAsync.Items.Add("")

    End Sub

End Class
