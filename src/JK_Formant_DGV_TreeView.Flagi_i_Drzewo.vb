' Keeps a TreeView and a DataGridView in step inside a user control: each tree node carries a
' NodeTag whose _Key_CRC matches a key column in the grid, so expanding or collapsing a node shows
' or hides the grid rows of its descendants. A recursive flag pass picks a coloured image for each
' node from its tag (goods, simple, available quantity) and pushes it up to the ancestors, where
' Ustaw_Node_Image lets only higher-precedence flags replace lower ones. Checked nodes can be
' passed down to children and collected, with their root nodes, into TreeView_CheckedRows. Buttons
' drive refresh, expand all, collapse all and a text search over visible grid rows, and two menu
' items save display settings. Most handlers end by invalidating the grid's tree column so it
' repaints.
Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl

    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '__________________________________________________________________
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    Private Sub Ustawienie_Flagi(ByVal _Node As TreeNode)

        ' DodajRow0 runs for every node the flag pass visits, before any of its tag fields are
        ' read.
        DodajRow0(_Node)

        ' The tag fields are copied into shared class fields rather than locals, so they hold this
        ' node's values only until the recursive calls below overwrite them; nothing in this
        ' method reads them after the recursion. A node counts as available when _Dostepne_Ilosc
        ' is zero or more, e.g. 0 gives True and -1 gives False.
        Me._Ustawienie_Flagi_Tag = _Node.Tag
        _Ustawienie_Flagi_towar = _Ustawienie_Flagi_Tag._Towar
        _Ustawienie_Flagi_prosty = _Ustawienie_Flagi_Tag._Prosty
        _Ustawienie_Flagi_dost = _Ustawienie_Flagi_Tag._Dostepne_Ilosc >= 0
        '----------------------------------------------
        Select Case _Ustawienie_Flagi_Tag._Symbol
            Case "pR1_AtrTwr"
                Ustaw_Node_Image(_Node, Flaga.AtrybutDokumentu)
            Case "pR2_AtrPoz", "pR3_AtrTwr"
                Ustaw_Node_Image(_Node, Flaga.AtrybutTowaru)
            Case Else
                '------------------------------------------
                If Not _Ustawienie_Flagi_towar And _Ustawienie_Flagi_prosty Then
                    Ustaw_Node_Image(_Node, Flaga.ZIELONA_0)
                    If Not IsNothing(_Node.Parent) Then
                        _Ustawienie_Flagi_ppNode = _Node.Parent
                        Do While Not IsNothing(_Ustawienie_Flagi_ppNode)
                            Ustaw_Node_Image(_Ustawienie_Flagi_ppNode, Flaga.ZIELONA_0)
                            If Not IsNothing(_Ustawienie_Flagi_ppNode.Parent) Then
                                _Ustawienie_Flagi_ppNode = _Ustawienie_Flagi_ppNode.Parent
                            Else
                                _Ustawienie_Flagi_ppNode = Nothing
                            End If
                        Loop
                    End If
                ElseIf Not _Ustawienie_Flagi_towar And Not _Ustawienie_Flagi_prosty Then
                    Ustaw_Node_Image(_Node, Flaga.NIEBIESKA_1)
                    If Not IsNothing(_Node.Parent) Then
                        _Ustawienie_Flagi_ppNode = _Node.Parent
                        Do While Not IsNothing(_Ustawienie_Flagi_ppNode)
                            Ustaw_Node_Image(_Ustawienie_Flagi_ppNode, Flaga.NIEBIESKA_1)
                            If Not IsNothing(_Ustawienie_Flagi_ppNode.Parent) Then
                                _Ustawienie_Flagi_ppNode = _Ustawienie_Flagi_ppNode.Parent
                            Else
                                _Ustawienie_Flagi_ppNode = Nothing
                            End If
                        Loop
                    End If
                ElseIf _Ustawienie_Flagi_towar And _Ustawienie_Flagi_prosty And _Ustawienie_Flagi_dost Then
                    Ustaw_Node_Image(_Node, Flaga.ZIELONA_0)
                    If Not IsNothing(_Node.Parent) Then
                        _Ustawienie_Flagi_ppNode = _Node.Parent
                        Do While Not IsNothing(_Ustawienie_Flagi_ppNode)
                            Ustaw_Node_Image(_Ustawienie_Flagi_ppNode, Flaga.ZIELONA_0)
                            If Not IsNothing(_Ustawienie_Flagi_ppNode.Parent) Then
                                _Ustawienie_Flagi_ppNode = _Ustawienie_Flagi_ppNode.Parent
                            Else
                                _Ustawienie_Flagi_ppNode = Nothing
                            End If
                        Loop
                    End If
                ElseIf _Ustawienie_Flagi_towar And _Ustawienie_Flagi_prosty And Not _Ustawienie_Flagi_dost Then
                    Ustaw_Node_Image(_Node, Flaga.CZERWONA_2)

                    If Not IsNothing(_Node.Parent) Then
                        _Ustawienie_Flagi_ppNode = _Node.Parent
                        Do While Not IsNothing(_Ustawienie_Flagi_ppNode)
                            Ustaw_Node_Image(_Ustawienie_Flagi_ppNode, IIf(
                                             _Node.Parent.Tag._Dostepne_Ilosc >= 0,
                                             Flaga.ZIELONA_CZERWONA_4, Flaga.CZERWONA_2))
                            If Not IsNothing(_Ustawienie_Flagi_ppNode.Parent) Then
                                _Ustawienie_Flagi_ppNode = _Ustawienie_Flagi_ppNode.Parent
                            Else
                                _Ustawienie_Flagi_ppNode = Nothing
                            End If
                        Loop
                    End If
                ElseIf _Ustawienie_Flagi_towar And Not _Ustawienie_Flagi_prosty And Not _Ustawienie_Flagi_dost Then
                    Ustaw_Node_Image(_Node, Flaga.NIEBIESKA_1)

                    If Not IsNothing(_Node.Parent) Then
                        _Ustawienie_Flagi_ppNode = _Node.Parent
                        Do While Not IsNothing(_Ustawienie_Flagi_ppNode)
                            Ustaw_Node_Image(_Ustawienie_Flagi_ppNode, IIf(
                                             _Ustawienie_Flagi_ppNode.Tag._Dostepne_Ilosc >= 0,
                                             Flaga.ZIELONA_NIEBIESKA_3, Flaga.NIEBIESKA_1))
                            If Not IsNothing(_Ustawienie_Flagi_ppNode.Parent) Then
                                _Ustawienie_Flagi_ppNode = _Ustawienie_Flagi_ppNode.Parent
                            Else
                                _Ustawienie_Flagi_ppNode = Nothing
                            End If
                        Loop
                    End If

                ElseIf _Ustawienie_Flagi_towar And Not _Ustawienie_Flagi_prosty And _Ustawienie_Flagi_dost Then
                    Ustaw_Node_Image(_Node, Flaga.ZIELONA_0)


                Else
                    JK_Bibliotekax_4.Module_JK_Funkcje.oo()
                End If
        End Select
        '----------------------------------------------
        For Each vv_Node As TreeNode In _Node.Nodes
            Call Ustawienie_Flagi(vv_Node)
        Next
        DGV.InvalidateColumn(TV_Col_Tree_Index)
        '----------------------------------------------
    End Sub

    '############################################################################################################################################################################################################################################################
    '############################################################################################################################################################################################################################################################
    Public Function TreeView_Oddaj_CheckedRows() As TreeView_CheckedRows_Class
        ' The stored result is cleared first, then filled by a depth-first walk from the root
        ' nodes, so each call returns only what is checked at that moment.
        TreeView_CheckedRows = Nothing
        TreeView_GetCheckedRows(TV.Nodes)
        Return TreeView_CheckedRows

    End Function
    '----------------------------------------------------------------------------------------
    Private Function TreeView_Oddaj_TopNode(ByVal _Node As TreeNode) As TreeNode

        ' Climbs parent links recursively and returns the root; e.g. for a node at Level 2 the
        ' calls go node, parent, root, and the root, whose Parent is Nothing, is returned. A root
        ' passed in is returned as is.
        Dim Result As TreeNode = _Node

        If Not IsNothing(_Node.Parent) Then
            Result = TreeView_Oddaj_TopNode(_Node.Parent)
        End If

        Return Result

    End Function
    '----------------------------------------------------------------------------------------
    Private Sub TreeView_GetCheckedRows(ByVal _Nodes As TreeNodeCollection)

        ' Pre-order walk: a checked node is recorded before its children, and children are visited
        ' whether or not their parent is checked, so a checked grandchild under an unchecked
        ' parent is still returned.
        For Each _Node As TreeNode In _Nodes
            If _Node.Checked Then

                Dim vv_TopNode As TreeNode = TreeView_Oddaj_TopNode(_Node)
                Dim vv_TopTag As NodeTag = vv_TopNode.Tag
                Dim vv_CurrentTag As NodeTag = _Node.Tag
                ' Magazyn stays -1 when the table behind the node's row has no v_MagazynID column.
                Dim vv_Magazyn As Integer = -1

                If vv_CurrentTag._DataRowView.Row.Table.Columns.IndexOf("v_MagazynID") > -1 Then
                    vv_Magazyn = vv_CurrentTag._DataRowView.Item("v_MagazynID")
                Else
                    JK_Bibliotekax_4.Module_JK_Funkcje.oo()
                End If


                With TreeView_CheckedRows
                    ' Each record carries both the checked node with its row view and its root
                    ' node with the root's row view, plus the node's level and available quantity.
                    .AddNew(New TreeView_CheckedRows_Class.TreeView_CheckedRow With {
                            .Top_Node_Text = vv_TopNode.Text,
                            .Node_Level = _Node.Level,
                            .Magazyn = vv_Magazyn,
                            .CurrentNode = _Node,
                            .CurrentDataRowView = vv_CurrentTag._DataRowView,
                            .TopNode = vv_TopNode,
                            .TopDataRowView = vv_TopTag._DataRowView,
                            .Dostepna_Ilosc = vv_CurrentTag._Dostepne_Ilosc})
                End With

            End If


            TreeView_GetCheckedRows(_Node.Nodes)
        Next

    End Sub
    '############################################################################################################################################################################################################################################################
    '############################################################################################################################################################################################################################################################
#Region " TV_TV_Ustaw_Node_Image "
    '============================================================================================
    Private Sub Ustaw_Node_Image(ByVal _Node As TreeNode, ByVal _Flaga As Flaga)

        ' The current ImageIndex is read back as a Flaga, so the image list positions must line up
        ' with the enum values. The branches form a precedence: CZERWONA_2 overrides empty, green,
        ' blue and green-blue; NIEBIESKA_1 and ZIELONA_CZERWONA_4 override empty or green;
        ' ZIELONA_NIEBIESKA_3 overrides empty, green or blue; ZIELONA_0 overrides only empty; the
        ' attribute flags always apply. Any other request leaves the image unchanged, e.g. green
        ' offered to a red node.
        Dim Old_Flaga As Flaga = _Node.ImageIndex

        If ((Old_Flaga = Flaga.PUSTA) Or (Old_Flaga = Flaga.ZIELONA_0) Or (Old_Flaga = Flaga.NIEBIESKA_1) Or
                (Old_Flaga = Flaga.ZIELONA_NIEBIESKA_3)) And (_Flaga = Flaga.CZERWONA_2) Then

            ' SelectedImageIndex is set alongside ImageIndex so the flag does not change when the
            ' node is selected.
            _Node.ImageIndex = _Flaga
            _Node.SelectedImageIndex = _Flaga

        ElseIf ((Old_Flaga = Flaga.PUSTA) Or (Old_Flaga = Flaga.ZIELONA_0)) And (_Flaga = Flaga.NIEBIESKA_1) Then

            _Node.ImageIndex = _Flaga
            _Node.SelectedImageIndex = _Flaga

        ElseIf ((Old_Flaga = Flaga.PUSTA) Or (Old_Flaga = Flaga.ZIELONA_0)) And (_Flaga = Flaga.ZIELONA_CZERWONA_4) Then

            _Node.ImageIndex = _Flaga
            _Node.SelectedImageIndex = _Flaga

        ElseIf (Old_Flaga = Flaga.PUSTA) And (_Flaga = Flaga.ZIELONA_0) Then
            _Node.ImageIndex = _Flaga
            _Node.SelectedImageIndex = _Flaga

        ElseIf ((Old_Flaga = Flaga.PUSTA) Or (Old_Flaga = Flaga.ZIELONA_0) Or (Old_Flaga = Flaga.NIEBIESKA_1)) And (_Flaga = Flaga.ZIELONA_NIEBIESKA_3) Then
            _Node.ImageIndex = _Flaga
            _Node.SelectedImageIndex = _Flaga

        ElseIf (_Flaga = Flaga.AtrybutTowaru) Or (_Flaga = Flaga.AtrybutDokumentu) Then
            _Node.ImageIndex = _Flaga
            _Node.SelectedImageIndex = _Flaga
        Else : JK_Bibliotekax_4.Module_JK_Funkcje.oo()
        End If

    End Sub
#End Region

#Region "  Button_TV "
    '###########################################################################################################################
    Private Sub Button_Odswiez_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Odswiez.Click
        '------------------
        pTElem_Time = CDate("1799-01-01")
        ' Together with pTElem_Time above, both timestamps are set back to the same fixed early
        ' date before TreeView_DGV_Odswiez runs, so the refresh starts with them at that baseline
        ' rather than at their last stored values.
        pRec_Time = CDate("1799-01-01")
        TreeView_DGV_Odswiez()
        '------------------
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub Button_ExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ExpandAll.Click
        '----------------------------------------
        Form1.TS_ProgressBar.Visible = True
        ' Odswiezanie_On_Off is called with True before and False after the expand, and the
        ' progress bar is shown for the same span; the two calls must stay paired around the work.
        Odswiezanie_On_Off(True)
        Button_ExpandAllClick()
        Odswiezanie_On_Off(False)
        Form1.TS_ProgressBar.Visible = False
        '----------------------------------------
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub Button_ColapseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ColapseAll.Click
        '----------------------------------------
        Form1.TS_ProgressBar.Visible = True
        ' Same pairing as for expand all: progress bar and Odswiezanie_On_Off switched on before
        ' the collapse and off after it.
        Odswiezanie_On_Off(True)
        Button_ColapseAllClick()
        Odswiezanie_On_Off(False)
        Form1.TS_ProgressBar.Visible = False
        '----------------------------------------
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub TV_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TV.AfterCheck
        ' Setting a child's Checked inside Zaznacz_wGlab raises AfterCheck again for that child,
        ' so while the checkbox is ticked the state travels down level by level through this
        ' handler, not through recursion in Zaznacz_wGlab itself.
        If CheckBox_ZaznaczajWglab.Checked Then Zaznacz_wGlab(e.Node)
        DGV.InvalidateColumn(TV_Col_Tree_Index)
    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub Zaznacz_wGlab(ByVal _Node As TreeNode)

        ' Only direct children are touched here. A child takes the parent's checked state when it
        ' is not _Prosty and its flag is green, blue or green-blue; red, mixed green-red, empty
        ' and attribute children keep their state, and because their Checked is not set, no
        ' AfterCheck fires for them and their subtrees are not reached.
        Dim vv_Tag As NodeTag = _Node.Tag
        Dim vv_Flag As Flaga = _Node.ImageIndex
        For Each _Child_Node As TreeNode In _Node.Nodes
            vv_Tag = _Child_Node.Tag
            vv_Flag = _Child_Node.ImageIndex
            '----------------------------------------------
            If Not vv_Tag._Prosty And
                (vv_Flag = Flaga.ZIELONA_0 Or vv_Flag = Flaga.NIEBIESKA_1 Or
                 vv_Flag = Flaga.ZIELONA_NIEBIESKA_3) Then
                _Child_Node.Checked = _Node.Checked
            End If
            '----------------------------------------------
        Next

    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
#End Region

    Private Sub TV_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TV.AfterCollapse
        '----------------------------------------------------------
        If e.Node.Level = 0 Then Application.DoEvents()
        ' Grid rows are matched to nodes by comparing the key CRC column with the NodeTag
        ' _Key_CRC. Every descendant of the collapsed node, not just its children, has its rows
        ' hidden via TreeView_AfterCollapseNode; each node scans all grid rows, so cost grows with
        ' nodes times rows. For a root node, pending messages are pumped first by DoEvents.
        For Each v_Node As TreeNode In e.Node.Nodes
            For Each vv_Row As DataGridViewRow In DGV.Rows
                If vv_Row.Cells(TV_Col_Key_Index_CRC).Value = DirectCast(v_Node.Tag, NodeTag)._Key_CRC Then
                    ' Visible is written only when it would actually change.
                    If vv_Row.Visible Then vv_Row.Visible = False
                End If
            Next
            TreeView_AfterCollapseNode(v_Node)
        Next
        DGV.InvalidateColumn(TV_Col_Tree_Index)
    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub TreeView_AfterCollapseNode(ByVal _Node As TreeNode)
        '--------------------------------------------------------------
        For Each v_Node As TreeNode In _Node.Nodes
            ' Same row match as in TV_AfterCollapse, applied recursively so rows of grandchildren
            ' and deeper nodes are hidden as well.
            For Each vv_Row As DataGridViewRow In DGV.Rows
                If vv_Row.Cells(TV_Col_Key_Index_CRC).Value = DirectCast(v_Node.Tag, NodeTag)._Key_CRC Then
                    If vv_Row.Visible Then vv_Row.Visible = False
                End If
            Next
            TreeView_AfterCollapseNode(v_Node)
        Next
        DGV.InvalidateColumn(TV_Col_Tree_Index)
    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub TV_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TV.AfterExpand
        '----------------------------------------------------------
        If e.Node.Level = 0 Then Application.DoEvents()
        ' Unlike collapse, expand makes only the direct children's rows visible; rows of deeper
        ' nodes stay as they were.
        For Each v_Node As TreeNode In e.Node.Nodes
            For Each vv_Row As DataGridViewRow In DGV.Rows
                If vv_Row.Cells(TV_Col_Key_Index_CRC).Value = DirectCast(v_Node.Tag, NodeTag)._Key_CRC Then
                    If Not vv_Row.Visible Then vv_Row.Visible = True
                End If
            Next
        Next
        DGV.InvalidateColumn(TV_Col_Tree_Index)
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub Button_Szukaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Szukaj.Click
        Dim vv_Index As Integer
        Dim _Row_Index As Integer

        ' A blank or whitespace-only search text does nothing, and an empty grid is skipped.
        If TextBox_Szukaj.Text.Trim <> "" Then

            If DGV.Rows.Count > 0 Then
                ' Grid painting is suspended through WM_SETREDRAW during the scan and restored
                ' with a Refresh at the end.
                SendMessage(DGV.Handle, WM_SETREDRAW, False, 0)

                vv_Index = -1
                _Row_Index = -1
                Dim vv_Zaznaczony As Integer = -1

                ' The scan starts at the row after the first selected one; with no selection, or
                ' when the selected row is the last, it starts from the top. E.g. with 10 rows and
                ' row 4 selected, rows 5 to 9 are checked; with row 9 selected, rows 0 to 9.
                If DGV.SelectedRows.Count > 0 Then
                    If DGV.SelectedRows.Item(0).Index = (DGV.Rows.Count - 1) Then
                        vv_Zaznaczony = -1
                    Else
                        vv_Zaznaczony = DGV.SelectedRows.Item(0).Index
                    End If
                End If

                While vv_Zaznaczony < (DGV.Rows.Count - 1)

                    vv_Zaznaczony += 1
                    ' Hidden rows, such as those under collapsed nodes, are skipped.
                    If DGV.Rows.Item(vv_Zaznaczony).Visible Then

                        ' Matching is a case-insensitive substring test, tried in turn on the tree
                        ' text, Column_Kod, Column_Nazwa, Column_EAN and Column_NumerKat, stopping
                        ' at the first column where InStr returns a position above zero. Appending
                        ' an empty string to the later cell values turns a Nothing value into an
                        ' empty string before ToString.
                        vv_Index = InStr(DGV.Rows.Item(vv_Zaznaczony).Cells(TV_Col_Tree_Index).Value.ToString.ToUpper, TextBox_Szukaj.Text.Trim.ToUpper)
                        If vv_Index = 0 Then vv_Index = InStr((DGV.Rows(vv_Zaznaczony).Cells("Column_Kod").Value & "").ToString.ToUpper, TextBox_Szukaj.Text.Trim.ToUpper)
                        If vv_Index = 0 Then vv_Index = InStr((DGV.Rows.Item(vv_Zaznaczony).Cells("Column_Nazwa").Value & "").ToString.ToUpper, TextBox_Szukaj.Text.Trim.ToUpper)
                        If vv_Index = 0 Then vv_Index = InStr((DGV.Rows.Item(vv_Zaznaczony).Cells("Column_EAN").Value & "").ToString.ToUpper, TextBox_Szukaj.Text.Trim.ToUpper)
                        If vv_Index = 0 Then vv_Index = InStr((DGV.Rows.Item(vv_Zaznaczony).Cells("Column_NumerKat").Value & "").ToString.ToUpper, TextBox_Szukaj.Text.Trim.ToUpper)

                        If vv_Index > 0 Then
                            _Row_Index = vv_Zaznaczony
                            Exit While
                        Else
                            _Row_Index = -1
                        End If
                    End If

                End While

                If _Row_Index > -1 Then

                    ' The match is scrolled to the top of the view and becomes the only selected
                    ' row.
                    DGV.FirstDisplayedScrollingRowIndex = _Row_Index
                    DGV.ClearSelection()
                    DGV.Rows.Item(_Row_Index).Selected = True
                Else
                    ' On a miss the selection is cleared first, so if the prompt returns 1 and the
                    ' search is re-run through PerformClick, that run starts its scan from row 0.
                    DGV.ClearSelection()

                    If JK_Bibliotekax_4.Module_Komunikat.JK_Komunikat(JK_Bibliotekax_4.JK_Funkcje_Graficzne._Tlo.Pytanie, JK_Bibliotekax_4.JK_Funkcje_Graficzne._Ikona.Pytanie, "", "||Nie znaleziono.||Czy szukać od początku tabeli?",
                                                                   "Tak", JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.Tak,
                                                                   "Przerwij wyszukiwanie", JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.Stop,
                                                                   True, -1, System.Windows.Forms.DialogResult.OK, -1,
                                                                   "", JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.Brak, Nothing) = 1 Then
                        Button_Szukaj.PerformClick()
                    End If

                End If

                ' Redraw is restored after the prompt and any nested search, which suspends and
                ' restores it on its own as well.
                SendMessage(DGV.Handle, WM_SETREDRAW, True, 0)
                DGV.Refresh()

            End If
        End If

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub TSMI_Podglad_FOTO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Podglad_FOTO.Click
        ' The menu item's checked state is saved as "1" or "0" under
        ' JK_Formant_DGV_TreeView.Podglad_FOTO, and the photo panel is collapsed whenever the item
        ' is unchecked.
        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("JK_Formant_DGV_TreeView.Podglad_FOTO", IIf(TSMI_Podglad_FOTO.Checked, "1", "0"), False)
        SplitContainer1.Panel2Collapsed = Not TSMI_Podglad_FOTO.Checked

    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub TSMI_ImageAlign_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMI_ImageAlign.CheckedChanged
        '------------------------------------------------
        If _Load Then Exit Sub
        ' The _Load guard above means a change made while _Load is set is neither saved nor
        ' applied; otherwise the state is saved as "1" or "0", copied to ImageAlignLeft, and the
        ' tree column is invalidated so it is redrawn.
        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("JK_Formant_DGV_TreeView.ImageAlign", IIf(TSMI_ImageAlign.Checked, "1", "0"), False)
        ImageAlignLeft = TSMI_ImageAlign.Checked
        DGV.InvalidateColumn(TV_Col_Tree_Index)
        '------------------------------------------------
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
End Class
