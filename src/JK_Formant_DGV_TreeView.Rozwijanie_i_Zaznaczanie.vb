' Mirrors a TreeView (TV) inside a DataGridView (DGV). Each grid row stores a key in column
' TV_Col_Key_Index, and that key is matched to a TreeNode by name. Expand, collapse and check
' actions change the nodes, and the tree column is then invalidated so it repaints from node
' state. Bulk actions turn WM_SETREDRAW off, do their work, turn it back on and call Refresh, so
' the grid repaints once rather than per row. ResizeRows keeps visible rows at least ImageSize + 4
' high, and the shared _Load flag suppresses image-size and resize work while it is set.
Imports JK_Bibliotekax_4
Imports JK_Bibliotekax_4.Module_JK_Funkcje
Imports System.Runtime.InteropServices

Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl


    Private Sub ComboBox_ImageSize_SelectedIndexChanged()
        ' While _Load is set, nothing happens: the choice is neither saved nor applied.
        If _Load Then
        Else
            ' Saves the chosen index under the key "JK_Formant_DGV_TreeView.ImageSize", so the
            ' same index can be read back later.
            JK_Rejestry.Rejestr_Zapisz("JK_Formant_DGV_TreeView.ImageSize", TSMI_ImageSize.SelectedIndex.ToString, False)
            ContextMenuStrip_DGV.Hide()

            SendMessage(DGV.Handle, WM_SETREDRAW, False, 0)

            ' Index 0 gives 16, 1 gives 24 and 2 gives 32 pixels; any other index, including -1
            ' for no selection, falls back to 16.
            Select Case TSMI_ImageSize.SelectedIndex
                Case 0
                    ImageSize = 16
                Case 1
                    ImageSize = 24
                Case 2
                    ImageSize = 32
                Case Else
                    ImageSize = 16
            End Select

            ' Rows get 4 pixels of padding around the glyph, so 16, 24 and 32 give heights of 20,
            ' 28 and 36. The template only affects rows added later, which is why ResizeRows(-1)
            ' then fixes the existing rows.
            DGV.RowTemplate.MinimumHeight = ImageSize + 4
            DGV.RowTemplate.Height = ImageSize + 4

            DGV.InvalidateColumn(TV_Col_Tree_Index)
            ResizeRows(-1)

            SendMessage(DGV.Handle, WM_SETREDRAW, True, 0)
            DGV.Refresh()

            If Obsluga_Czytnikiem_Kodow Then
                TextBox_Szukaj.Focus()
            Else
                DGV.Focus()
            End If

        End If
    End Sub


    ''' <summary>
    ''' Checks the node of each row whose _TreeStatus in the tree cell's Tag allows a visible
    ''' checkbox; rows without one are skipped.
    ''' </summary>
    Public Sub Button_CheckAllClick()
        SendMessage(DGV.Handle, WM_SETREDRAW, False, 0)

        Dim _TreeStatus As _TreeStatus
        For Each _Row As DataGridViewRow In DGV.Rows
            _TreeStatus = _Row.Cells(TV_Col_Tree_Index).Tag
            If _TreeStatus.RowCheckBoxVisible Then
                Dim _Node As TreeNode = JK_Get_TreeNode_by_Key_FullPath(_Row.Cells(TV_Col_Key_Index).Value)
                If Not IsNothing(_Node) Then
                    _Node.Checked = True
                End If

            End If
        Next

        DGV.InvalidateColumn(TV_Col_Tree_Index)

        SendMessage(DGV.Handle, WM_SETREDRAW, True, 0)
        DGV.Refresh()

        If Obsluga_Czytnikiem_Kodow Then
            TextBox_Szukaj.Focus()
        Else
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Unlike check-all, this clears the node of every row, whether or not its checkbox is shown.
    ''' </summary>
    Public Sub Button_UnCheckAllClick()
        SendMessage(DGV.Handle, WM_SETREDRAW, False, 0)
        For Each _Row As DataGridViewRow In DGV.Rows
            Dim _Node As TreeNode = JK_Get_TreeNode_by_Key_FullPath(_Row.Cells(TV_Col_Key_Index).Value)
            If Not IsNothing(_Node) Then
                _Node.Checked = False
            End If
        Next
        DGV.InvalidateColumn(TV_Col_Tree_Index)

        SendMessage(DGV.Handle, WM_SETREDRAW, True, 0)
        DGV.Refresh()

        If Obsluga_Czytnikiem_Kodow Then
            TextBox_Szukaj.Focus()
        Else
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Flips the checked state of each row's node, again with no checkbox-visibility filter.
    ''' </summary>
    Public Sub Button_ReverseCheckAllClick()
        SendMessage(DGV.Handle, WM_SETREDRAW, False, 0)

        Dim _TreeStatus As _TreeStatus
        For Each _Row As DataGridViewRow In DGV.Rows
            _TreeStatus = _Row.Cells(TV_Col_Tree_Index).Tag
            Dim _Node As TreeNode = JK_Get_TreeNode_by_Key_FullPath(_Row.Cells(TV_Col_Key_Index).Value)
            If Not IsNothing(_Node) Then _Node.Checked = Not _Node.Checked
        Next
        DGV.InvalidateColumn(TV_Col_Tree_Index)

        SendMessage(DGV.Handle, WM_SETREDRAW, True, 0)
        DGV.Refresh()

        If Obsluga_Czytnikiem_Kodow Then
            TextBox_Szukaj.Focus()
        Else
            DGV.Focus()
        End If
    End Sub
    Public Sub Button_ExpandAllClick()
        ' DoEvents lets the progress bar paint before the blocking expand, because redraw is
        ' disabled right after.
        Form1.TS_ProgressBar.Visible = True
        Application.DoEvents()

        SendMessage(DGV.Handle, WM_SETREDRAW, False, 0)
        DGV.SuspendLayout()

        ' ExpandAll opens every level, so many rows can become visible, and ResizeRows(-1) then
        ' sets their heights.
        TV.ExpandAll()
        ResizeRows(-1)

        DGV.ResumeLayout()
        SendMessage(DGV.Handle, WM_SETREDRAW, True, 0)
        DGV.Refresh()

        If Obsluga_Czytnikiem_Kodow Then
            TextBox_Szukaj.Focus()
        Else
            DGV.Focus()
        End If

        Form1.TS_ProgressBar.Visible = False
    End Sub
    Public Sub Button_ColapseAllClick()
        Form1.TS_ProgressBar.Visible = True
        Application.DoEvents()

        SendMessage(DGV.Handle, WM_SETREDRAW, False, 0)
        DGV.SuspendLayout()

        ' Only root nodes are visited, but Collapse(False) also collapses each one's descendants,
        ' so the whole tree ends up closed.
        For Each _tn As TreeNode In TV.Nodes
            _tn.Collapse(False)
        Next

        ResizeRows(-1)
        SendMessage(DGV.Handle, WM_SETREDRAW, True, 0)
        DGV.Refresh()
        DGV.ResumeLayout()


        If Obsluga_Czytnikiem_Kodow Then
            TextBox_Szukaj.Focus()
        Else
            DGV.Focus()
        End If

        Form1.TS_ProgressBar.Visible = False
    End Sub

    ''' <summary>
    ''' Works on the first selected row only; with no selection just the focus is restored.
    ''' </summary>
    Public Sub Button_ExpandClick()
        If DGV.SelectedRows.Count > 0 Then
            SendMessage(DGV.Handle, WM_SETREDRAW, False, 0)

            Dim _Node As TreeNode = JK_Get_TreeNode_by_Key_FullPath(DGV.SelectedRows(0).Cells(TV_Col_Key_Index).Value)
            ' ExpandAll opens the node and all of its descendants, not just one level.
            If Not IsNothing(_Node) Then _Node.ExpandAll()
            ResizeRows(-1)

            SendMessage(DGV.Handle, WM_SETREDRAW, True, 0)
            DGV.Refresh()
        End If

        If Obsluga_Czytnikiem_Kodow Then
            TextBox_Szukaj.Focus()
        Else
            DGV.Focus()
        End If
    End Sub
    Public Sub Button_ColapseClick()
        If DGV.SelectedRows.Count > 0 Then
            SendMessage(DGV.Handle, WM_SETREDRAW, False, 0)

            Dim _Node As TreeNode = JK_Get_TreeNode_by_Key_FullPath(DGV.SelectedRows(0).Cells(TV_Col_Key_Index).Value)
            ' Collapse(False) also closes the node's descendants, so expanding it again later
            ' shows only its direct children.
            If Not IsNothing(_Node) Then _Node.Collapse(False)
            ResizeRows(-1)

            SendMessage(DGV.Handle, WM_SETREDRAW, True, 0)
            DGV.Refresh()
        End If

        If Obsluga_Czytnikiem_Kodow Then
            TextBox_Szukaj.Focus()
        Else
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Find with True searches every level for nodes whose Name equals the key; the first match is
    ''' returned, or Nothing if none matches. Duplicate names therefore resolve to whichever match
    ''' comes first.
    ''' </summary>
    Private Function JK_Get_TreeNode_by_Key_FullPath(ByVal _Key As String) As TreeNode
        Dim _Nodes As TreeNode() = TV.Nodes.Find(_Key, True)
        For Each _Node As TreeNode In _Nodes
            Return _Node
        Next
        Return Nothing
    End Function

#Region "Other"
    ''' <summary>
    ''' Joins node names from the given node up to the root, leaf first: node C under B under A
    ''' gives "C,B,A". A Nothing argument gives an empty list and so an empty string.
    ''' </summary>
    Private Function FullPath1(ByVal _node As TreeNode) As String
        Dim _listcounting As New List(Of String)()

        While _node IsNot Nothing
            _listcounting.Add(_node.Name)
            _node = _node.Parent
        End While

        Return String.Join(",", _listcounting)
    End Function

    ''' <summary>
    ''' Removes the row keyed by the node's name, then recursively the rows of each child and deeper
    ''' descendants. Each inner loop stops at its first matching row.
    ''' </summary>
    Private Sub RemoweRows(ByVal _Node As TreeNode)
        For Each _Row As DataGridViewRow In DGV.Rows
            If _Row.Cells(TV_Col_Key_Index).Value = _Node.Name Then
                DGV.Rows.RemoveAt(_Row.Index)
                Exit For
            End If
        Next

        For Each _nn As TreeNode In _Node.Nodes
            For Each _Row As DataGridViewRow In DGV.Rows
                If _Row.Cells(TV_Col_Key_Index).Value = _nn.Name Then
                    DGV.Rows.RemoveAt(_Row.Index)
                    Exit For
                End If
            Next
            RemoweRows(_nn)
        Next
    End Sub

    ''' <summary>
    ''' Upper-cases and trims the column's alias array from Tag, then looks up the DataColumn name
    ''' the same way. On a match the upper-cased alias is returned; otherwise, or when Tag is
    ''' Nothing, the initial default string is returned.
    ''' </summary>
    Private Function Oddaj_Mapowanie_Kolumn_DGV(_DataGridViewColumn As DataGridViewColumn, _DataColumn As DataColumn) As String
        Dim OUT As String = "^&^&"
        If Not IsNothing(_DataGridViewColumn.Tag) Then
            Dim _ALIAS() As String = _DataGridViewColumn.Tag
            For i = 0 To _ALIAS.Length - 1
                _ALIAS(i) = UCase(_ALIAS(i).Trim)
            Next
            Dim idx As Integer = Array.IndexOf(_ALIAS, UCase(_DataColumn.ColumnName.Trim))
            If idx > -1 Then
                OUT = _ALIAS(idx)
            Else
                oo()
            End If
        End If
        Return OUT
    End Function

    ''' <summary>
    ''' Pass -1 to resize all rows, or a row index to resize only that row.
    ''' </summary>
    Private Sub ResizeRows(ByVal _DGV_RowID As Integer)
        If _Load Then
        Else

            ' In automatic mode rows are first auto-sized to their content, then raised to the
            ' minimum. With ImageSize 24, a row auto-sized to 22 becomes 28, and one auto-sized to
            ' 40 stays 40.
            If TSMI_AutomatycznaWysokoscWierszy.Checked Then
                DGV.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders)
            End If

            If _DGV_RowID = -1 Then
                For Each _row As DataGridViewRow In DGV.Rows
                    If _row.Visible Then
                        If TSMI_AutomatycznaWysokoscWierszy.Checked Then
                            If _row.Height < ImageSize + 4 Then _row.Height = ImageSize + 4
                        Else
                            ' In fixed mode every visible row is forced to exactly ImageSize + 4,
                            ' whatever its content.
                            _row.Height = ImageSize + 4
                        End If
                    End If
                Next
            Else
                Dim _row As DataGridViewRow = DGV.Rows.Item(_DGV_RowID)
                If _row.Visible Then
                    If TSMI_AutomatycznaWysokoscWierszy.Checked Then
                        If _row.Height < ImageSize + 4 Then _row.Height = ImageSize + 4
                    Else
                        _row.Height = ImageSize + 4
                    End If
                End If
            End If

            If Obsluga_Czytnikiem_Kodow Then
                TextBox_Szukaj.Focus()
            Else
                DGV.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Records the clicked cell, row and node in shared fields. A click in the tree column (index
    ''' 0) is then hit-tested against the expander glyph and the checkbox glyph.
    ''' </summary>
    Private Sub DGV_CellMouseClick(sender As DataGridView, e As DataGridViewCellMouseEventArgs)
        If e.RowIndex > -1 Then
            _Current_Cell = DGV.Rows(e.RowIndex).Cells(e.ColumnIndex)
            _Current_DGV_Row = DGV.Rows(e.RowIndex)

            If e.ColumnIndex = 0 Then
                Dim _TreeNode As TreeNode = JK_Get_TreeNode_by_Key_FullPath(DGV.Rows(e.RowIndex).Cells(TV_Col_Key_Index).Value)
                _Current_TreeNode = _TreeNode
                Dim _NodeTag As NodeTag = _TreeNode.Tag
                Dim _Flaga As Flaga = _TreeNode.ImageIndex

                Dim _iamge_Start_Position As Integer = 0
                ' When images are shown, the first ImageSize pixels hold the image, so the glyphs
                ' start one slot further right.
                If ImageVisible Then _iamge_Start_Position += ImageSize

                If Not _czy_Tryb_Filtrowania Then
                    ' The expander sits one slot per tree level in, centred vertically. With
                    ' ImageSize 16, a row height of 20, Level 2 and images visible, it covers x 48
                    ' to 64 and y 2 to 18, because 20\2 - 16\2 = 2. In filtering mode expand and
                    ' collapse by click are disabled.
                    If e.X >= _TreeNode.Level * ImageSize + _iamge_Start_Position _
                                            And e.X <= _TreeNode.Level * ImageSize + ImageSize + _iamge_Start_Position _
                                            And e.Y >= DGV.Rows(e.RowIndex).Height \ 2 - ImageSize \ 2 _
                                            And e.Y <= (DGV.Rows(e.RowIndex).Height \ 2 - ImageSize \ 2) + ImageSize Then

                        If _TreeNode.IsExpanded Then
                            _TreeNode.Collapse(False)
                        Else
                            _TreeNode.Expand()
                        End If
                    End If
                End If
                If CheckBoxVisible Then
                    ' Because And binds tighter than Or, a checkbox is toggled for a non-_Prosty
                    ' node with flag ZIELONA_0, NIEBIESKA_1 or ZIELONA_NIEBIESKA_3, or for any
                    ' level-0 node with one of those flags or ZIELONA_CZERWONA_4.
                    If (Not _NodeTag._Prosty And (_Flaga = Flaga.ZIELONA_0 _
                                                  Or _Flaga = Flaga.NIEBIESKA_1 _
                                                  Or _Flaga = Flaga.ZIELONA_NIEBIESKA_3)) _
                                                  Or _TreeNode.Level = 0 And (_Flaga = Flaga.ZIELONA_0 _
                                                                                     Or _Flaga = Flaga.NIEBIESKA_1 _
                                                                                     Or _Flaga = Flaga.ZIELONA_NIEBIESKA_3 _
                                                                                     Or _Flaga = Flaga.ZIELONA_CZERWONA_4) Then

                        If Not _czy_Tryb_Filtrowania Then
                            ' A node with children has an expander first, so its checkbox is
                            ' shifted right by one more ImageSize.
                            If _TreeNode.Nodes.Count > 0 Then _iamge_Start_Position += ImageSize

                            If e.X >= (_iamge_Start_Position + _TreeNode.Level * ImageSize) _
                                And e.X <= (_iamge_Start_Position + (_TreeNode.Level * ImageSize + ImageSize)) _
                                And e.Y >= DGV.Rows(e.RowIndex).Height \ 2 - ImageSize \ 2 _
                                And e.Y <= (DGV.Rows(e.RowIndex).Height \ 2 - ImageSize \ 2) + ImageSize Then

                                _TreeNode.Checked = Not _TreeNode.Checked
                            End If
                        Else
                            ' In filtering mode the checkbox is tested at the start position
                            ' regardless of level, since level indentation is not applied there.
                            If e.X >= _iamge_Start_Position _
                                And e.X <= _iamge_Start_Position + ImageSize _
                                And e.Y >= DGV.Rows(e.RowIndex).Height \ 2 - ImageSize \ 2 _
                                And e.Y <= (DGV.Rows(e.RowIndex).Height \ 2 - ImageSize \ 2) + ImageSize Then

                                _TreeNode.Checked = Not _TreeNode.Checked
                            End If
                        End If
                    End If
                End If

                DGV.InvalidateColumn(TV_Col_Tree_Index)
            End If

        Else
            ' A click on the column header row (RowIndex -1) clears the recorded cell, row and
            ' node.
            _Current_Cell = Nothing
            _Current_DGV_Row = Nothing
            _Current_TreeNode = Nothing
        End If
    End Sub
#End Region

End Class
