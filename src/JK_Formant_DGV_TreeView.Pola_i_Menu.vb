' Holds the user control's state fields and the handlers for its grid and context menu. Grid rows
' are tied back to tree nodes through the key column, either by full-path lookup or by the CRC32
' of the key string, and that link drives edit blocking and note saving. Each menu toggle writes a
' registry value, updates a private flag, then rebuilds the view between Odswiezanie_On_Off(True)
' and Odswiezanie_On_Off(False). Hiding or showing a column updates the registry entry, the grid
' column's Visible and the _Kolumny list together, then calls ResizeRows(-1). Mouse-down records
' the current cell, row and node, and the copy commands read them later.
Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Starts True and is cleared only in the Load handler, so the row-height menu handler ignores
    ''' clicks until the control has loaded.
    ''' </summary>
    Dim _Load As Boolean = True

    Private DGV_DataBaseView As New DataView
    Private DGV_DataBase As New DataTable

    Public TreeView_Kolumna_Frozen As Boolean = True
    Public ImageVisible As Boolean = True
    Public ImageAlignLeft As Boolean = False

    Public ImageSize As Integer = 16

    Public CheckBoxVisible As Boolean = True

    Public CieniujWiersze As Boolean = True
    Public _Filtr_Poziom1 As String = ""
    Public _Filtr_Poziom1_Changed As Boolean = False
    Private Pokazuj_Atrybuty_Dokumentu As Boolean = True
    Private Pokazuj_Atrybuty_Pozycji As Boolean = True
    Private Pokazuj_Atrybuty_Towaru As Boolean = True
    Private GrupujAtrybuty As Boolean = False
    ''' <summary>
    ''' Column indexes used to read a row's _TreeStatus tag (tree column) and its key path (key
    ''' column); both default to 0 until set.
    ''' </summary>
    Private TV_Col_Tree_Index As Integer = 0
    Private TV_Col_Key_Index As Integer = 0
    Private TV_Col_Key_Index_CRC As Integer = 0
    Private DGV_Col_FOTO_Index As Integer = 0
    Private _Path_To_Foto As String = ""
    Private Oczyszczanie_TrN_NumerObcy As String() = {}
    Public Obsluga_Czytnikiem_Kodow As Boolean = False
    Private paperHeight As Integer = 300, paperWidth As Integer = 400

    Private _czy_Kolumna_FOTO As Boolean = True
    Private _ID_Atr_FOTO As Integer = 0
    ''' <summary>
    ''' Tree images are 32x32 with 32-bit colour depth, separate from the ImageSize field's value of
    ''' 16.
    ''' </summary>
    Public TreeView_ImageList As ImageList = New ImageList() With {.ImageSize = New Size With {.Height = 32, .Width = 32}, .ColorDepth = ColorDepth.Depth32Bit}

#Region "zaprawka"

    ''' <summary>
    ''' Comma-separated list of eighteen column names; every name after the first starts with a
    ''' space, so the joined text reads "a, b, c".
    ''' </summary>
    Dim pKol As String = "JK_DRADETRO_Kompletacja_Wydr_User," &
    " JK_DRADETRO_Kompletacja_Wydr_Sesja," &
    " JK_DRADETRO_Kompletacja_Wydr_Path," &
    " JK_DRADETRO_Kompletacja_Wydr_Naglowek_Text," &
    " JK_DRADETRO_Kompletacja_Wydr_Naglowek_Data," &
    " JK_DRADETRO_Kompletacja_Wydr_Poziom," &
    " JK_DRADETRO_Kompletacja_Wydr_Typ," &
    " JK_DRADETRO_Kompletacja_Wydr_ParentID," &
    " JK_DRADETRO_Kompletacja_Wydr_CurrentID," &
    " JK_DRADETRO_Kompletacja_Wydr_Kod," &
    " JK_DRADETRO_Kompletacja_Wydr_Nazwa," &
    " JK_DRADETRO_Kompletacja_Wydr_Wymagane," &
    " JK_DRADETRO_Kompletacja_Wydr_JM," &
    " JK_DRADETRO_Kompletacja_Wydr_Dostepne," &
    " JK_DRADETRO_Kompletacja_Wydr_FOTO," &
    " JK_DRADETRO_Kompletacja_Wydr_Uwagi," &
    " JK_DRADETRO_Kompletacja_Wydr_Status," &
    " JK_DRADETRO_Kompletacja_Wydr_Wartosc_Atr"

    Dim pTab2_0 As New DataTable
    Dim pTElem_Time As Date = "1799-01-01"
    Dim pT_JK_DRADETRO_Kompletacja_Time As Date = "1799-01-01"
    Dim pTab2_0_View As New DataView

#End Region

#Region "Zaprawka 3_0"
    Dim pRec_Time As Date = "1799-01-01"
    Dim pTab3_0_View As New DataView
#End Region

#Region "zaprawka _Status"
    Dim pTab_Status As New DataTable
    Dim pTab_Status_View As New DataView
#End Region


    ''' <summary>
    ''' To określa czy jest aktywna ikona filtra w widoku.</summary>
    ''' <remarks>True - sprawdza czy na planszy DGV jest znacznik filtra
    ''' False - w ogóle nie sprawdza
    ''' UWAGA!!! to jest przypadek pracy na jednej tabeli, bez LEFT OUTER JOIN'a</remarks>
    Public _czy_Tryb_Filtrowania As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub DGV_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DGV.CellBeginEdit
        ' Only edits in Column_Wyprodukowano are checked; edits in any other column begin
        ' unhindered.
        If DGV.Columns("Column_Wyprodukowano").Index = e.ColumnIndex Then
            Dim _TreeStatus As _TreeStatus = DGV.Rows(e.RowIndex).Cells(TV_Col_Tree_Index).Tag
            Dim _TreeNode As TreeNode
            Dim _NodeTag As NodeTag
            ' The row type comes from the _TreeStatus object stored in the tree cell's Tag. pR2
            ' and pR3 rows are cancelled only when their node is marked _Prosty, every attribute
            ' row type is always cancelled, and pR1 or unknown types leave e.Cancel unchanged.
            Select Case _TreeStatus.Row_Typ
                Case "pR1"
                    JK_Bibliotekax_4.Module_JK_Funkcje.oo()

                Case "pR2", "pR3"
                    ' Requires the row's key path to resolve to a tree node, because its Tag is
                    ' read on the next step without a check.
                    _TreeNode = JK_Get_TreeNode_by_Key_FullPath(DGV.Rows(e.RowIndex).Cells(TV_Col_Key_Index).Value)

                    _NodeTag = _TreeNode.Tag
                    If _NodeTag._Prosty Then
                        e.Cancel = True
                    End If

                Case "pR1_AtrTwr", "pR2_AtrPoz", "pR2_AtrTwr", "pR3_AtrTwr"
                    e.Cancel = True
                Case Else
                    JK_Bibliotekax_4.Module_JK_Funkcje.oo()
            End Select
        End If
    End Sub

    Private Sub DGV_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV.CellMouseDoubleClick
        ' Double-clicks on the row header report column -1 and are ignored here.
        If e.ColumnIndex < 0 Then Exit Sub
        ' Names are compared in upper case, so a column named with different letter case still
        ' matches.
        Select Case DGV.Columns(e.ColumnIndex).Name.ToUpper
            Case "Column_Uwagi".ToUpper
                If e.RowIndex < 0 Then Exit Sub
                Dim _Form_Memo As New JK_Bibliotekax_4.JK_Form_WprowadzMemo
                ' Appending "" turns Nothing into an empty string before it reaches the memo box.
                _Form_Memo.TextBox.Text = DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value & ""
                _Form_Memo.Label.Text = "Uwagi:"
                If _Form_Memo.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = _Form_Memo.TextBox.Text

                    ' Tutaj trzeba uaktualnic wpis z uwagami w bazie danych
                    Dim _key As Integer = CInt(JK_Bibliotekax_4.JK_CRC32_Module.JK_CRC32_Oddaj(DGV.Rows(e.RowIndex).Cells(TV_Col_Key_Index).Value, JK_Bibliotekax_4.JK_CRC32_Module._Encoding_Enum.UTF8))
                    ' The node is found by name, searching all levels, using the decimal text of
                    ' the CRC32 of the key path. At least one match is needed, since element 0 is
                    ' read unconditionally.
                    Dim _Nodes = TV.Nodes.Find(_key, True)
                    Dim _NodeTag As NodeTag = _Nodes(0).tag

                    ' Tries an update first; only when the call returns 0 is a new row inserted,
                    ' so each key keeps at most one notes row written from here. Single quotes are
                    ' doubled, so O'Brien becomes 'O''Brien' inside the SQL text.
                    If JK_Bibliotekax_4.Module_JK_Tabele.Tabela_WykonajPolecenie("update dbo.JK_DRADETRO_Kompletacja" & _
                      " set JK_DRADETRO_Kompletacja_Uwagi = N'" & DGV.Rows(e.RowIndex).Cells("Column_Uwagi").Value.ToString.Replace("'", "''") & "'" & _
                      " where JK_DRADETRO_Kompletacja_KEY_Int = " & _key, False, 0) = 0 Then
                        ' The insert stores both the text key path and its CRC32 integer, so later
                        ' updates can match on JK_DRADETRO_Kompletacja_KEY_Int alone. The last value is
                        ' the top transaction id taken from the node's tag.
                        JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Insert("dbo.JK_DRADETRO_Kompletacja", "JK_DRADETRO_Kompletacja_KEY, JK_DRADETRO_Kompletacja_Uwagi, JK_DRADETRO_Kompletacja_KEY_Int, JK_DRADETRO_Kompletacja_TrnId",
                                                       "'" & (DGV.Rows(e.RowIndex).Cells(TV_Col_Key_Index).Value & "").ToString.Replace("'", "''") & "','" & (DGV.Rows(e.RowIndex).Cells("Column_Uwagi").Value & "").ToString.Replace("'", "''") & "', " & _key & "," & _NodeTag._Top_TrnID, "JK_DRADETRO_Kompletacja_ID", "JK_DRADETRO_Kompletacja_ID")
                    End If
                End If
                ' Runs even when the dialog is cancelled, so the row height always follows the
                ' cell's current text.
                DGV.AutoResizeRow(e.RowIndex)
            Case "Column_TreeView".ToUpper
                ' A double-click on the tree column acts like the expand button, and unlike the
                ' notes branch it does not check the row index.
                Button_ExpandClick()
        End Select
    End Sub

    Private Sub DGV_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellMouseEnter
        If e.ColumnIndex > -1 Then
            ' The tree, key and key-CRC columns cannot be hidden: for them the menu item is hidden
            ' and its Tag is set to -2 instead of a column name.
            If (DGV.Columns(e.ColumnIndex).Name <> "Column_TreeView" _
                And DGV.Columns(e.ColumnIndex).Name <> "Column_TreeView_Key" _
                And DGV.Columns(e.ColumnIndex).Name <> "Column_TreeView_Key_CRC") Then
                TSMI_UkryjKolumne.Text = "Ukryj kolumnę: " & DGV.Columns(e.ColumnIndex).HeaderText
                TSMI_UkryjKolumne.Visible = True
                TSMI_UkryjKolumne.Tag = DGV.Columns(e.ColumnIndex).Name
            Else
                TSMI_UkryjKolumne.Text = "Ukryj kolumnę: "
                TSMI_UkryjKolumne.Visible = False
                TSMI_UkryjKolumne.Tag = -2
            End If
        End If
    End Sub

    Private Sub TSMI_UkryjKolumne_Click(sender As Object, e As System.EventArgs) Handles TSMI_UkryjKolumne.Click
        ' Persists the hidden state under "<grid name>_<column name>_Visible" with value "0";
        ' showing a column writes "1" under the same key.
        JK_Bibliotekax_4.JK_Rejestry.Rejestr_ZapiszPath("Ustawienia DGV", DGV.Name & "_" & TSMI_UkryjKolumne.Tag & "_Visible", "0")
        DGV.Columns(TSMI_UkryjKolumne.Tag.ToString).Visible = False
        _Kolumny.set_Kolumna_Visible(TSMI_UkryjKolumne.Tag, False)
        ResizeRows(-1)
    End Sub

    ''' <summary>
    ''' Attached at run time by the menu's Opening handler; the item's Tag holds the column object
    ''' from _Kolumny.Kolumny, and its Name selects the grid column.
    ''' </summary>
    Private Sub TSMI_ListaDostępnychKolumn_Kolumna_Click(ByVal sender As ToolStripMenuItem, e As System.EventArgs)
        JK_Bibliotekax_4.JK_Rejestry.Rejestr_ZapiszPath("Ustawienia DGV", DGV.Name & "_" & sender.Tag.Name.ToString & "_Visible", "1")
        DGV.Columns(sender.Tag.Name.ToString).Visible = True
        _Kolumny.set_Kolumna_Visible(sender.tag.name.tostring(), True)
        ResizeRows(-1)
    End Sub

    Private Sub ContextMenuStrip_DGV_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip_DGV.Opening
        ' The list of hidden columns is rebuilt on every opening, and each new item gets the click
        ' handler attached again.
        TSMI_ListaDostępnychKolumn.DropDownItems.Clear()
        Dim _JestJakaśKolumnaDoWyboru As Boolean = False
        For Each _Kolumna In _Kolumny.Kolumny
            If ((_Kolumna.Visible) = False) Then
                Dim TSMI As System.Windows.Forms.ToolStripMenuItem = TSMI_ListaDostępnychKolumn.DropDownItems.Add(_Kolumna.HeaderText)
                TSMI.Tag = _Kolumna
                AddHandler TSMI.Click, AddressOf TSMI_ListaDostępnychKolumn_Kolumna_Click
                _JestJakaśKolumnaDoWyboru = True
            End If
        Next

        ' When no column is hidden, both the column list and the show-all item are hidden, leaving
        ' nothing to restore.
        If (Not _JestJakaśKolumnaDoWyboru) Then
            TSMI_ListaDostępnychKolumn.Visible = False
            TSMI_PokazWszystkieKolumny.Visible = False
        Else
            TSMI_ListaDostępnychKolumn.Visible = True
            TSMI_PokazWszystkieKolumny.Visible = True
        End If
    End Sub

    Private Sub TSMI_PokazWszystkieKolumny_Click(sender As Object, e As System.EventArgs) Handles TSMI_PokazWszystkieKolumny.Click
        ' Writes "1" and sets Visible for every column, including ones that are already visible.
        For Each _Kolumna In _Kolumny.Kolumny
            JK_Bibliotekax_4.JK_Rejestry.Rejestr_ZapiszPath("Ustawienia DGV", DGV.Name & "_" & _Kolumna.Name & "_Visible", "1")
            DGV.Columns(_Kolumna.Name).Visible = True
            _Kolumny.set_Kolumna_Visible(_Kolumna.Name, True)
        Next

        ResizeRows(-1)
    End Sub

    Private Sub JK_Formant_DGV_TreeView_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        _Load = False
        ' Builds the uncheck-all button's image by combining the checked-box icon with the close
        ' icon.
        Button_UnCheckAll.Image = JK_Bibliotekax_4.JK_Funkcje_Graficzne.JK_Polacz_Image(My.Resources.CheckBox_Checked_16x16, 12, 12, 16, 16, My.Resources.ZAMKNIJ_16x16, 4, 4, 16, 16, JK_Bibliotekax_4.JK_Funkcje_Graficzne.JK_Img_Struc.Size._32)

        ' Button_Wyprodukowano_Visible is read only here, so it must be set before the control
        ' loads to take effect.
        If (Button_Wyprodukowano_Visible) Then
            Button_Wyprodukowano.Visible = True
        Else
            Button_Wyprodukowano.Visible = False
        End If
    End Sub

    Private Sub TSMI_AtrDok_Click(sender As Object, e As EventArgs) Handles TSMI_AtrDok.Click
        ' Stores "1" or "0" and updates the flag before the rebuild, so the refreshed view already
        ' uses the new setting.
        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("JK_Formant_DGV_TreeView.Pokazuj_Atrybuty_Dokumentu", IIf(TSMI_AtrDok.Checked, "1", "0"))
        Pokazuj_Atrybuty_Dokumentu = TSMI_AtrDok.Checked

        Odswiezanie_On_Off(True)
        TreeView_DGV_Odswiez()
        Odswiezanie_On_Off(False)
    End Sub

    Private Sub TSMI_AtrPoz_Click(sender As Object, e As EventArgs) Handles TSMI_AtrPoz.Click
        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("JK_Formant_DGV_TreeView.Pokazuj_Atrybuty_Pozycji", IIf(TSMI_AtrPoz.Checked, "1", "0"))
        Pokazuj_Atrybuty_Pozycji = TSMI_AtrPoz.Checked

        Odswiezanie_On_Off(True)
        TreeView_DGV_Odswiez()
        Odswiezanie_On_Off(False)
    End Sub

    Private Sub TSMI_AtrTwr_Click(sender As Object, e As EventArgs) Handles TSMI_AtrTwr.Click
        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("JK_Formant_DGV_TreeView.Pokazuj_Atrybuty_Towaru", IIf(TSMI_AtrTwr.Checked, "1", "0"))
        Pokazuj_Atrybuty_Towaru = TSMI_AtrTwr.Checked

        Odswiezanie_On_Off(True)
        TreeView_DGV_Odswiez()
        Odswiezanie_On_Off(False)
    End Sub
    ''' <summary>
    ''' Same pattern as the three attribute toggles, for attribute grouping.
    ''' </summary>
    Private Sub TSMI_GrupujAtrybuty_Click(sender As Object, e As EventArgs) Handles TSMI_GrupujAtrybuty.Click
        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("JK_Formant_DGV_TreeView.GrupujAtrybuty", IIf(TSMI_GrupujAtrybuty.Checked, "1", "0"))
        GrupujAtrybuty = TSMI_GrupujAtrybuty.Checked

        Odswiezanie_On_Off(True)
        TreeView_DGV_Odswiez()
        Odswiezanie_On_Off(False)
    End Sub

    Private Sub DGV_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV.CellMouseDown
        If e.RowIndex > -1 Then
            ' Saves the clicked cell, its row and the matching tree node; the copy commands read
            ' _Current_Cell later.
            _Current_Cell = DGV.Rows(e.RowIndex).Cells(e.ColumnIndex)
            _Current_DGV_Row = DGV.Rows(e.RowIndex)
            _Current_TreeNode = JK_Get_TreeNode_by_Key_FullPath(DGV.Rows(e.RowIndex).Cells(TV_Col_Key_Index).Value)
        Else
            ' A click on the column header clears all three, so a later copy does nothing.
            _Current_Cell = Nothing
            _Current_DGV_Row = Nothing
            _Current_TreeNode = Nothing
        End If

        ' A right-click adds the row under the pointer to the selection; rows already selected
        ' stay selected.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If e.RowIndex > -1 Then
                If DGV.Rows(e.RowIndex).Selected = False Then
                    DGV.Rows(e.RowIndex).Selected = True
                End If
            End If
        End If
    End Sub

    Private Sub TSMI_CtrlC_Click(sender As Object, e As EventArgs) Handles TSMI_CtrlC.Click
        If Not IsNothing(_Current_Cell) AndAlso Not (IsNothing(_Current_Cell.Value)) Then
            If Not (IsDBNull(_Current_Cell.Value)) Then
                ' The cell's value type is compared by its uppercased full type name, which sends
                ' image cells to the image copy.
                If _Current_Cell.ValueType.ToString.ToUpper = "System.Drawing.Image".ToUpper Then
                    CtrlC(CtrlC_Typ.Image)
                Else
                    CtrlC(CtrlC_Typ.Text)
                End If
            End If
        End If
    End Sub

    Private Sub CtrlC(_Typ As CtrlC_Typ)
        Select Case _Typ
            Case CtrlC_Typ.Text
                ' Empty text is skipped because Clipboard.SetText rejects an empty string.
                If Not IsNothing(_Current_Cell) AndAlso _Current_Cell.Value & "" <> "" Then
                    Clipboard.SetText(_Current_Cell.Value & "")
                End If
            Case CtrlC_Typ.Image
                If Not IsNothing(_Current_Cell) Then
                    ' For an image cell the formatted value is the Image itself, and that is
                    ' placed on the clipboard.
                    Dim _Image As Image = _Current_Cell.FormattedValue()
                    Clipboard.SetImage(_Image)
                End If
        End Select
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' Matches C pressed with Ctrl alone; a Ctrl+Shift+C press has other modifiers and is not
        ' caught here.
        If e.KeyCode = Keys.C And (e.Modifiers = Keys.Control Or e.Modifiers = Keys.ControlKey) Then
            If Not IsNothing(_Current_Cell) AndAlso Not (IsNothing(_Current_Cell.Value)) Then
                If Not (IsDBNull(_Current_Cell.Value)) Then
                    If _Current_Cell.ValueType.ToString.ToUpper = "System.Drawing.Image".ToUpper Then
                        CtrlC(CtrlC_Typ.Image)
                    Else
                        CtrlC(CtrlC_Typ.Text)
                    End If
                End If
            End If
            ' Set for every matching Ctrl+C, even when nothing was copied, so the grid's own copy
            ' behaviour never runs.
            e.Handled = True
        End If
    End Sub

    Private Sub TSMI_AutomatycznaWysokoscWierszy_Click(sender As Object, e As EventArgs) Handles TSMI_AutomatycznaWysokoscWierszy.Click
        ' Ignored until Load has run, so a click before then writes nothing to the registry.
        If _Load Then Exit Sub
        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("JK_Formant_DGV_TreeView.AutomatycznaWysokoscWierszy", IIf(TSMI_AutomatycznaWysokoscWierszy.Checked, "1", "0"))
        ResizeRows(-1)
    End Sub


End Class
