' Stand-in for the library's grid binder: fills a DataGridView from SELECT <columns> FROM ... WHERE
' ... ORDER BY ..., with filter, clear-filter and refresh buttons. Only the members the program calls.

Public Class JKDGV_Class

    Public Enum DataSource_Type_Enum
        DataTable = 0
    End Enum

    Public Class Kolumny_Class
        Public Kolumny As New List(Of Kolumna_Class)

        Public Sub AddNew(ByVal _Kolumna As Kolumna_Class)
            Kolumny.Add(_Kolumna)
        End Sub

        Public Class Kolumna_Class
            Public SQL_DataColumn_Select As String = ""
            ''' <summary>
            ''' Name of the column in the query and in the grid; without it, the select text is the name.
            ''' </summary>
            Public SQL_DataColumn_Alias As String = ""
            Public DGV_ColumnHeaderText As String = ""
            Public DGV_DomyslnieWidoczna As Boolean = True
            Public DGV_TylkoDoOdczytu As Boolean = True
            Public DGV_WrapMode As Boolean = False
            Public DGV_CellAlignment As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft
            Public DGV_Display_Format As String = ""
            ''' <summary>
            ''' The grid already has a designer column of this name; it is bound instead of a new one.
            ''' </summary>
            Public DGV_KolumnaUzytkownika As Boolean = False

            Friend ReadOnly Property Nazwa As String
                Get
                    Return IIf(SQL_DataColumn_Alias.Trim <> "", SQL_DataColumn_Alias.Trim, SQL_DataColumn_Select.Trim)
                End Get
            End Property
        End Class
    End Class

    Private ReadOnly _DGV As DataGridView
    Private ReadOnly _Kolumny As Kolumny_Class
    Private ReadOnly _TextBox_Filtruj As TextBox
    Private ReadOnly _From As String
    Private ReadOnly _Order As String
    Public DataSource_Where As String

    Public Sub New(ByVal DGV As DataGridView, ByVal Kolumny As Kolumny_Class,
                   Optional ByVal _Menu As Object = Nothing,
                   Optional ByVal Button_Filtruj As Button = Nothing,
                   Optional ByVal Button_FiltrujKasuj As Button = Nothing,
                   Optional ByVal TextBox_Filtruj As TextBox = Nothing,
                   Optional ByVal _Etykieta As Object = Nothing,
                   Optional ByVal Button_Odswiez As Button = Nothing,
                   Optional ByVal Kolumna_CheckBox As Boolean = False,
                   Optional ByVal _Opcja1 As Object = Nothing,
                   Optional ByVal _Opcja2 As Object = Nothing,
                   Optional ByVal _Opcja3 As Object = Nothing,
                   Optional ByVal Button_Usun As Button = Nothing,
                   Optional ByVal Button_Usun_Zaznaczone As Button = Nothing,
                   Optional ByVal DataSource_Type As DataSource_Type_Enum = DataSource_Type_Enum.DataTable,
                   Optional ByVal _Opcja4 As Object = Nothing,
                   Optional ByVal DataSource_From As String = "",
                   Optional ByVal Where As String = "",
                   Optional ByVal Order As String = "",
                   Optional ByVal _Opcja5 As Boolean = False,
                   Optional ByVal _Opcja6 As Integer = -1,
                   Optional ByVal _Opcja7 As Object = Nothing,
                   Optional ByVal _Opcja8 As Object = Nothing)
        _DGV = DGV
        _Kolumny = Kolumny
        _TextBox_Filtruj = TextBox_Filtruj
        _From = DataSource_From
        DataSource_Where = Where & ""
        _Order = Order & ""

        _DGV.AutoGenerateColumns = False
        If Kolumna_CheckBox Then _DGV.Columns.Insert(0, New DataGridViewCheckBoxColumn With {.Name = "Column_CheckBox", .HeaderText = "", .Width = 30})
        For Each _Kolumna In _Kolumny.Kolumny
            Dim _Kolumna_DGV As DataGridViewColumn
            If _Kolumna.DGV_KolumnaUzytkownika Then
                _Kolumna_DGV = _DGV.Columns(_Kolumna.Nazwa)
            Else
                _Kolumna_DGV = New DataGridViewTextBoxColumn With {.Name = _Kolumna.Nazwa, .ReadOnly = _Kolumna.DGV_TylkoDoOdczytu, .DataPropertyName = _Kolumna.Nazwa}
                _DGV.Columns.Add(_Kolumna_DGV)
            End If
            _Kolumna_DGV.DataPropertyName = _Kolumna.Nazwa
            _Kolumna_DGV.HeaderText = IIf(_Kolumna.DGV_ColumnHeaderText <> "", _Kolumna.DGV_ColumnHeaderText, _Kolumna.Nazwa)
            _Kolumna_DGV.Visible = _Kolumna.DGV_DomyslnieWidoczna
            _Kolumna_DGV.DefaultCellStyle.WrapMode = IIf(_Kolumna.DGV_WrapMode, DataGridViewTriState.True, DataGridViewTriState.False)
            _Kolumna_DGV.DefaultCellStyle.Alignment = _Kolumna.DGV_CellAlignment
            If _Kolumna.DGV_Display_Format <> "" Then _Kolumna_DGV.DefaultCellStyle.Format = _Kolumna.DGV_Display_Format
        Next

        If Not IsNothing(Button_Filtruj) Then AddHandler Button_Filtruj.Click, Sub() Filtruj(_TextBox_Filtruj.Text)
        If Not IsNothing(Button_FiltrujKasuj) Then AddHandler Button_FiltrujKasuj.Click, Sub()
                                                                                              _TextBox_Filtruj.Text = ""
                                                                                              Filtruj("")
                                                                                          End Sub
        If Not IsNothing(_TextBox_Filtruj) Then AddHandler _TextBox_Filtruj.KeyDown, Sub(sender As Object, e As KeyEventArgs)
                                                                                         If e.KeyCode = Keys.Enter Then Filtruj(_TextBox_Filtruj.Text)
                                                                                     End Sub
        If Not IsNothing(Button_Odswiez) Then AddHandler Button_Odswiez.Click, Sub() Odswiez_DGV()
        ' The tick column turns on a click in a read-only grid too (an editable grid turns it itself).
        If Kolumna_CheckBox Then AddHandler _DGV.CellMouseClick, Sub(sender As Object, e As DataGridViewCellMouseEventArgs)
                                                                     If e.RowIndex > -1 AndAlso e.ColumnIndex = _DGV.Columns("Column_CheckBox").Index AndAlso _DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly Then
                                                                         _DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Not CBool(If(_DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, False))
                                                                     End If
                                                                 End Sub

        ' Mono builds the rows anew when the grid's window is made (a hidden tab shown first): they are fitted again.
        AddHandler _DGV.DataBindingComplete, Sub() Dopasuj_Wiersze()
        Odswiez_DGV()
    End Sub

    ''' <summary>
    ''' Reads the rows again with the current DataSource_Where; the filter text stays applied.
    ''' </summary>
    Public Sub Odswiez_DGV()
        Dim _Select As String = String.Join(", ", _Kolumny.Kolumny.Select(Function(k) k.SQL_DataColumn_Select & IIf(k.SQL_DataColumn_Alias.Trim <> "", " AS " & k.SQL_DataColumn_Alias, "")))
        _DGV.DataSource = Module_JK_Tabele.Tabela_Select(_Select, _From, DataSource_Where, _Order, False, 0)
        Filtruj(If(_TextBox_Filtruj?.Text, ""))
    End Sub

    ''' <summary>
    ''' Shows only the rows where the text of some column contains _Tekst, whatever the letter case;
    ''' an empty text shows all rows.
    ''' </summary>
    Private Sub Filtruj(ByVal _Tekst As String)
        Dim _Widok As DataView = CType(_DGV.DataSource, DataTable).DefaultView
        Dim _Wzor As String = String.Concat(_Tekst.Trim.Select(Function(z) IIf("[]%*".Contains(z), "[" & z & "]", IIf(z = "'"c, "''", z.ToString))))
        If _Wzor = "" Then
            _Widok.RowFilter = ""
        Else
            _Widok.RowFilter = String.Join(" OR ", _Widok.Table.Columns.Cast(Of DataColumn).Select(Function(c) "Convert([" & c.ColumnName & "], 'System.String') LIKE '%" & _Wzor & "%'"))
        End If
        Dopasuj_Wiersze()
    End Sub

    ''' <summary>
    ''' Rows grow to show wrapped texts (several lines, e.g. code, EAN and catalogue number) whole.
    ''' </summary>
    Private Sub Dopasuj_Wiersze()
        If _Kolumny.Kolumny.Any(Function(k) k.DGV_WrapMode) Then
            For Each _Wiersz As DataGridViewRow In _DGV.Rows
                _Wiersz.Height = Math.Max(_DGV.RowTemplate.Height, _Wiersz.Cells.Cast(Of DataGridViewCell).Max(Function(c) TextRenderer.MeasureText(c.FormattedValue & "", _DGV.Font, New Size(c.OwningColumn.Width, 0), TextFormatFlags.WordBreak).Height + 6))
            Next
        End If
    End Sub

End Class
