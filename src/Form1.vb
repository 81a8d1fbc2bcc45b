''' <summary>
''' Main window: the kitting tree of the orders dated between the two pickers, and the way to the
''' attribute mapping (Form2), the shown attributes (Form3) and the acceptance (Form4).
''' </summary>
Public Class Form1

    Private _Wczytano As Boolean = False
    Private Pobieranie_Zdjec As JK_Get_Foto_from_mySQL_http

    Public Sub New()
        InitializeComponent()
        ' The scanner station: the "+1" button for produced pieces (the control shows it when this is
        ' set before it loads), and the focus back in the search box after each action for the next scan.
        JK_Formant_DGV_TreeView1.Button_Wyprodukowano_Visible = True
        JK_Formant_DGV_TreeView1.Button_Wyprodukowano.Enabled = True
        JK_Formant_DGV_TreeView1.Obsluga_Czytnikiem_Kodow = True
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Ustaw_Tytul_Formatki("JK DRADETRO Kompletacja " & My.Application.Info.Version.ToString)
        DateTimePicker1.Value = Today
        DateTimePicker2.Value = Today.AddDays(-30)
    End Sub

    ''' <summary>
    ''' The tree is set up once the window shows, so its loading label is seen meanwhile.
    ''' </summary>
    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        JK_Formant_DGV_TreeView1.Parent_Panel_PrzyciskiDGVTree = Panel_Gora
        JK_Formant_DGV_TreeView1.DGV_TreeView_Init(False)
        With JK_Formant_DGV_TreeView1
            Pobieranie_Zdjec = New JK_Get_Foto_from_mySQL_http(.TSMI_Zdjecia, .TSMI_Zdjecia_PobierzTeraz, .TSMI_Zdjecia_ZatrzymajPobieranie, .TSMI_Zdjecia_UruchomPobieranie, SS_Dolny, 100)
        End With

        _Wczytano = True
        Wypelnij()
    End Sub

    ''' <summary>
    ''' Fills the tree with the orders dated from DateTimePicker2 to DateTimePicker1, both days included.
    ''' </summary>
    Private Sub Wypelnij()
        JK_Formant_DGV_TreeView1._Filtr_Poziom1 = " DataDok >= '" & Format(DateTimePicker2.Value, "yyyy-MM-dd") & "' and DataDok < '" & Format(DateTimePicker1.Value.AddDays(1), "yyyy-MM-dd") & "' "
        JK_Formant_DGV_TreeView1._Filtr_Poziom1_Changed = True
        JK_Formant_DGV_TreeView1.TreeView_DGV_Odswiez()
    End Sub

    Private Sub Warunki_Changed(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged, DateTimePicker2.ValueChanged, CheckBox_Ukryj_Dok_bez_poz_do_kompletacji.CheckedChanged, CheckBox_PokazBezDostepnychSkladnikow.CheckedChanged
        If _Wczytano Then Wypelnij()
    End Sub

    Private Sub Button_Mapowanie_Click(sender As Object, e As EventArgs) Handles Button_Mapowanie.Click
        Form2.Show(Me)
    End Sub

    Private Sub Button_Atrybuty_Click(sender As Object, e As EventArgs) Handles Button_Atrybuty.Click
        Form3.Show(Me)
    End Sub

    Private Sub Button_Akceptacja_Click(sender As Object, e As EventArgs) Handles Button_Akceptacja.Click
        Form4.Show(Me)
    End Sub

End Class
