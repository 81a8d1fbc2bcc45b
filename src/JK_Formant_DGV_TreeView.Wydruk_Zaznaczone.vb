' Copies the checked tree nodes, with their grid rows, into JK_DRADETRO_Kompletacja_Wydr for the
' current Windows user, and tags each row's key in JK_DRADETRO_Kompletacja with a Wydr status.
' Each checked node leads through its NodeTag to a DGV row index, and the cells of that row become
' a positional SQL value list. SqlLiczba turns the numeric cells into SQL literals. The user's old
' rows are deleted first. The pSesje list, owned by the caller, keeps session stamps unique across
' the whole batch.
Imports JK_Bibliotekax_4

Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Builds a SQL literal from a cell value: a number comes back unquoted in invariant form, and
    ''' any other text comes back quoted with its apostrophes doubled. A comma is first read as a
    ''' decimal point, so "12,5" becomes 12.5. "1,234.5" becomes "1.234.5", fails the parse and is
    ''' returned as '1.234.5'. Callers pass only values already checked to be non-null and
    ''' non-blank.
    ''' </summary>
    Private Function SqlLiczba(ByVal pWartosc As Object) As String
        Dim bTekst As String = pWartosc.ToString().Replace(",", ".")
        Dim bLiczba As Decimal
        If Decimal.TryParse(bTekst, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, bLiczba) Then
            Return bLiczba.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & bTekst.Replace("'", "''") & "'"
    End Function

    Private Sub Wypelnij_Wydr_Zaznaczone(ByRef pSesje As ArrayList, ByVal pCheckedRows As TreeView_CheckedRows_Class)
        ' Clears every row this user wrote before, so the table holds only the rows inserted by
        ' this call.
        Tabela_WykonajPolecenie("delete from JK_DRADETRO_Kompletacja_Wydr where  JK_DRADETRO_Kompletacja_Wydr_User =  '" & Replace(My.User.Name, "'", "''") & "'", False, 0)
        Dim bTWR_TreeNode As TreeNode
        Dim bTWR_NodeTag As NodeTag
        For Each bCheckedRow As TreeView_CheckedRows_Class.TreeView_CheckedRow In pCheckedRows.TreeView_CheckedRows
            Dim bSQL1 As String
            bTWR_TreeNode = bCheckedRow.CurrentNode
            bTWR_NodeTag = bTWR_TreeNode.Tag
            ' The tag's row index is read as a position in the grid, so it only finds the right
            ' row while the grid keeps the order it had when the tag was set.
            Dim bTWR_GV_RowRef As DataGridViewRow = DGV.Rows.Item(bTWR_NodeTag._DGV_RowIndex)
            ' The stamp has five fractional-second digits. It ties the node's row, its child rows
            ' and their attributes together as one session; a stamp already given in this batch is
            ' taken again once the clock has moved on.
            Dim bSesjaTime As String = Format(Now, "yyyy-MM-dd HH:mm:ss-fffff")
            Do While pSesje.Contains(bSesjaTime)
                bSesjaTime = Format(Now, "yyyy-MM-dd HH:mm:ss-fffff")
            Loop
            ' The stamp is recorded in the caller's list so that later nodes, and later calls
            ' sharing the list, skip it.
            pSesje.Add(bSesjaTime)
            ' The values are positional, so their order has to match the column list in pKol that
            ' goes to Tabela_Insert with them.
            bSQL1 = "'" & Replace(My.User.Name, "'", "''") & "','" & bSesjaTime & "','" & Replace(bTWR_TreeNode.Name, "'", "''") & "',"
            bSQL1 &= "'" & Replace(bTWR_NodeTag._Top_Text, "'", "''") & "','" & Format(bTWR_NodeTag._Top_Data, "yyyy-MM-dd") & "'," & bTWR_TreeNode.Level & ","
            ' A root node (level 0) is written as 'Dok', and every deeper checked node is written
            ' as 'Twr'.
            If bTWR_TreeNode.Level = 0 Then
                bSQL1 &= "'Dok',"
            Else
                bSQL1 &= "'Twr',"
            End If
            ' A checked node is its own parent here, so its row index fills both the parent-index
            ' and own-index columns.
            bSQL1 &= bTWR_NodeTag._DGV_RowIndex & "," & bTWR_NodeTag._DGV_RowIndex & ","
            bSQL1 &= "'" & (bTWR_GV_RowRef.Cells("Column_Kod").Value & "").replace("'", "''") & "','" & (bTWR_GV_RowRef.Cells("Column_Nazwa").Value & "").replace("'", "''") & "',"
            ' A missing or blank quantity is written as 0. Otherwise SqlLiczba decides, for
            ' example "3,25" gives 3.25 and "abc" gives 'abc'.
            If IsNothing(bTWR_GV_RowRef.Cells("Column_Wymagane").Value) Then
                bSQL1 &= "0,"
            ElseIf bTWR_GV_RowRef.Cells("Column_Wymagane").Value.ToString.Trim = "" Then
                bSQL1 &= "0,"
            Else
                bSQL1 &= "" & SqlLiczba(bTWR_GV_RowRef.Cells("Column_Wymagane").Value) & ","
            End If
            bSQL1 &= "'" & (bTWR_GV_RowRef.Cells("Column_JM").Value & "").replace("'", "''") & "',"
            If IsNothing(bTWR_GV_RowRef.Cells("Column_Dostepne").Value) Then
                bSQL1 &= "0,"
            ElseIf bTWR_GV_RowRef.Cells("Column_Dostepne").Value.ToString.Trim = "" Then
                bSQL1 &= "0,"
            Else
                bSQL1 &= "" & SqlLiczba(bTWR_GV_RowRef.Cells("Column_Dostepne").Value) & ","
            End If
            bSQL1 &= "null,'" & (bTWR_GV_RowRef.Cells("Column_Uwagi").Value & "").replace("'", "''") & "','" & (bTWR_GV_RowRef.Cells("Column_Status").Value & "").replace("'", "''") & "','" & (bTWR_GV_RowRef.Cells("Column_Atrybut").Value & "").replace("'", "''") & "'"
            ' The key cell is parsed as an integer and used as a node name, so the search can
            ' reach the node that holds the transaction id for a new status record.
            Dim bNodeKey As Integer = CInt(bTWR_GV_RowRef.Cells(TV_Col_Key_Index).Value)
            ' Find searches all levels and takes the first match. If no node has that name,
            ' indexing the empty result throws.
            Dim bNodeTag1 As NodeTag = TV.Nodes.Find(CStr(bNodeKey), True)(0).Tag
            ' The status is appended to any existing record first. A new record with status 'Wydr'
            ' is inserted only when the update reports 0.
            If Tabela_WykonajPolecenie("update dbo.JK_DRADETRO_Kompletacja set JK_DRADETRO_Kompletacja_StatusKody = JK_DRADETRO_Kompletacja_StatusKody + N' Wydr' where JK_DRADETRO_Kompletacja_KEY_Int = " & bNodeKey, False, 0) = 0 Then
                Tabela_Insert("dbo.JK_DRADETRO_Kompletacja", "JK_DRADETRO_Kompletacja_KEY, JK_DRADETRO_Kompletacja_StatusKody, JK_DRADETRO_Kompletacja_KEY_Int, JK_DRADETRO_Kompletacja_TrnId", "'" & bTWR_GV_RowRef.Cells(TV_Col_Key_Index).Value & "', 'Wydr', " & bNodeKey & "," & bNodeTag1._Top_TrnID, "JK_DRADETRO_Kompletacja_ID", "JK_DRADETRO_Kompletacja_ID", False, 0)
            End If
            Tabela_Insert("dbo.JK_DRADETRO_Kompletacja_Wydr", pKol, bSQL1, "JK_DRADETRO_Kompletacja_Wydr_ID", "JK_DRADETRO_Kompletacja_Wydr_ID", False, 0)
            ' The checked node's attributes are passed its absolute tree level as text.
            dodaj_atr(bTWR_TreeNode, bTWR_NodeTag, bSesjaTime, "" & bTWR_TreeNode.Level)
            ' Only direct children are visited, and grandchildren are not reached from here.
            For Each bPOZ_TreeNode As TreeNode In bTWR_TreeNode.Nodes
                Dim bPOZ_NodeTag As NodeTag = bPOZ_TreeNode.Tag
                ' Children whose symbol is pR2_AtrPoz or pR3_AtrTwr get no row of their own and go
                ' to oo().
                If bPOZ_NodeTag._Symbol <> "pR2_AtrPoz" And bPOZ_NodeTag._Symbol <> "pR3_AtrTwr" Then
                    Dim bPOZ_GV_RowRef As DataGridViewRow = DGV.Rows.Item(bPOZ_NodeTag._DGV_RowIndex)
                    ' The level stored for a child is relative to the checked node. A child at
                    ' level 2 under a checked node at level 1 stores 1.
                    bSQL1 = "'" & Replace(My.User.Name, "'", "''") & "','" & bSesjaTime & "','" & Replace(bPOZ_TreeNode.Name, "'", "''") & "','" & Replace(bPOZ_NodeTag._Top_Text, "'", "''") & "','" & Format(bPOZ_NodeTag._Top_Data, "yyyy-MM-dd") & "'," & bPOZ_TreeNode.Level - bTWR_TreeNode.Level & ","
                    If bPOZ_NodeTag._Symbol = "pR2_AtrPoz" Or bPOZ_NodeTag._Symbol = "pR3_AtrTwr" Then
                        bSQL1 &= "'Atr',"
                    ElseIf bPOZ_TreeNode.Level - bTWR_TreeNode.Level <= 1 Then
                        bSQL1 &= "'Twr',"
                    ElseIf bPOZ_TreeNode.Level - bTWR_TreeNode.Level > 1 Then
                        bSQL1 &= "'Skladnik',"
                    Else
                        bSQL1 &= "'Twr',"
                    End If
                    ' A child row carries the checked node's row index as its parent and its own
                    ' row index next to it, which links it to the parent row of the same session.
                    bSQL1 &= bTWR_NodeTag._DGV_RowIndex & ","
                    bSQL1 &= bPOZ_NodeTag._DGV_RowIndex & ","
                    bSQL1 &= "'" & (bPOZ_GV_RowRef.Cells("Column_Kod").Value & "").replace("'", "''") & "','" & (bPOZ_GV_RowRef.Cells("Column_Nazwa").Value & "").replace("'", "''") & "',"
                    If IsNothing(bPOZ_GV_RowRef.Cells("Column_Wymagane").Value) Then
                        bSQL1 &= "0,"
                    ElseIf bPOZ_GV_RowRef.Cells("Column_Wymagane").Value.ToString.Trim = "" Then
                        bSQL1 &= "0,"
                    Else
                        bSQL1 &= "" & SqlLiczba(bPOZ_GV_RowRef.Cells("Column_Wymagane").Value) & ","
                    End If
                    bSQL1 &= "'" & (bPOZ_GV_RowRef.Cells("Column_JM").Value & "").replace("'", "''") & "',"
                    If IsNothing(bPOZ_GV_RowRef.Cells("Column_Dostepne").Value) Then
                        bSQL1 &= "0,"
                    ElseIf bPOZ_GV_RowRef.Cells("Column_Dostepne").Value.ToString.Trim = "" Then
                        bSQL1 &= "0,"
                    Else
                        bSQL1 &= "" & SqlLiczba(bPOZ_GV_RowRef.Cells("Column_Dostepne").Value) & ","
                    End If
                    bSQL1 &= "null,'" & (bPOZ_GV_RowRef.Cells("Column_Uwagi").Value & "").replace("'", "''") & "','" & (bPOZ_GV_RowRef.Cells("Column_Status").Value & "").replace("'", "''") & "','" & (bPOZ_GV_RowRef.Cells("Column_Atrybut").Value & "").replace("'", "''") & "'"
                    Dim bPOZ_NodeKey As Integer = CInt(bPOZ_GV_RowRef.Cells(TV_Col_Key_Index).Value)
                    Dim bPOZ_NodeTag1 As NodeTag = TV.Nodes.Find(CStr(bPOZ_NodeKey), True)(0).Tag
                    If Tabela_WykonajPolecenie("update dbo.JK_DRADETRO_Kompletacja set JK_DRADETRO_Kompletacja_StatusKody = JK_DRADETRO_Kompletacja_StatusKody + N' Wydr' where JK_DRADETRO_Kompletacja_KEY_Int = " & bPOZ_NodeKey, False, 0) = 0 Then
                        Tabela_Insert("dbo.JK_DRADETRO_Kompletacja", "JK_DRADETRO_Kompletacja_KEY, JK_DRADETRO_Kompletacja_StatusKody, JK_DRADETRO_Kompletacja_KEY_Int, JK_DRADETRO_Kompletacja_TrnId", "'" & bPOZ_GV_RowRef.Cells(TV_Col_Key_Index).Value & "', 'Wydr', " & bPOZ_NodeKey & "," & bPOZ_NodeTag1._Top_TrnID, "JK_DRADETRO_Kompletacja_ID", "JK_DRADETRO_Kompletacja_ID", False, 0)
                    End If
                    Tabela_Insert("dbo.JK_DRADETRO_Kompletacja_Wydr", pKol, bSQL1, "JK_DRADETRO_Kompletacja_Wydr_ID", "JK_DRADETRO_Kompletacja_Wydr_ID", False, 0)
                Else
                    oo()
                End If
                ' This runs for every direct child, attribute nodes included, under the same
                ' session stamp, with the level given relative to the checked node.
                dodaj_atr(bPOZ_TreeNode, bPOZ_NodeTag, bSesjaTime, "" & bPOZ_TreeNode.Level - bTWR_TreeNode.Level)
            Next
        Next
    End Sub

End Class
