' For each grid row whose matching tree node is checked, builds SQL value lists and passes them to
' Tabela_Insert for dbo.JK_DRADETRO_Kompletacja_Wydr: one list for the node itself and one for
' each of its direct children. Each checked node gets a timestamp that is unique within pSesje,
' and its child rows reuse it so they can be grouped later. Cell values are read from the parent's
' grid row and from each child's grid row, which is located through the child's
' NodeTag._DGV_RowIndex.
Imports JK_Bibliotekax_4

Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl

    Private Sub Wypelnij_Wydr_Wiersze_DGV(ByRef pSesje As ArrayList)
        Dim L As String = ""
        Dim k As NodeTag
        Dim ntr As TreeNode
        Dim dr As DataGridViewRow
        Dim dr2 As DataGridViewRow

        For i As Integer = 0 To DGV.Rows.Count - 1
            dr = DGV.Rows(i)
            ' The key column's value is used to find the tree node, and its Tag must be a NodeTag.
            Dim k2 = JK_Get_TreeNode_by_Key_FullPath(dr.Cells(TV_Col_Key_Index).Value)
            k = k2.Tag
            Dim iLev As Integer
            iLev = k2.Level

            ' Only checked nodes reach the insert calls below; a checked leaf produces exactly one
            ' value list.
            If k2.Checked Then

                Dim dt As String
                dt = Format(Now, "yyyy-MM-dd HH:mm:ss-fffff")
                ' The loop spins until the clock gives a string not yet in pSesje, so two nodes
                ' written in the same fraction of a second never share a stamp; pSesje is ByRef so
                ' the caller keeps the list across calls.
                Do While pSesje.Contains(dt)
                    dt = Format(Now, "yyyy-MM-dd HH:mm:ss-fffff")
                Loop
                pSesje.Add(dt)

                L = "'" & Replace(My.User.Name, "'", "''") & "','" & dt & "','" & Replace(k2.Name, "'", "''") & "',"
                L &= "'" & Replace(k._Top_Text, "'", "''") & "','" & Format(k._Top_Data, "yyyy-MM-dd") & "'," & iLev & ","
                ' Maps the node symbol to a row category: pR1 to Dok, pR2/pR3 to Twr, the two
                ' attribute symbols to Atr, anything else to Skladnik.
                If k._Symbol = "pR1" Then
                    L &= "'Dok',"

                ElseIf k._Symbol = "pR2" Or k._Symbol = "pR3" Then
                    L &= "'Twr',"

                ElseIf k._Symbol = "pR2_AtrPoz" Or k._Symbol = "pR3_AtrTwr" Then
                    L &= "'Atr',"

                Else
                    L &= "'Skladnik',"

                End If
                ' The parent and own row-index columns hold the same index here; child rows below
                ' put the parent's index first and their own second.
                L &= k._DGV_RowIndex & "," & k._DGV_RowIndex & ","
                L &= "'" & (dr.Cells("Column_Kod").Value & "").replace("'", "''") & "','" & (dr.Cells("Column_Nazwa").Value & "").replace("'", "''") & "',"
                ' A missing or blank quantity is written as 0 rather than passed to Liczba_SQL.
                If IsNothing(dr.Cells("Column_Wymagane").Value) Then
                    L &= "0,"
                ElseIf dr.Cells("Column_Wymagane").Value.ToString.Trim = "" Then
                    L &= "0,"
                Else
                    L &= Liczba_SQL(dr.Cells("Column_Wymagane").Value) & ","
                End If
                L &= "'" & (dr.Cells("Column_JM").Value & "").replace("'", "''") & "',"
                If IsNothing(dr.Cells("Column_Dostepne").Value) Then
                    L &= "0,"
                ElseIf dr.Cells("Column_Dostepne").Value.ToString.Trim = "" Then
                    L &= "0,"
                Else
                    L &= Liczba_SQL(dr.Cells("Column_Dostepne").Value) & ","
                End If
                ' Concatenating Nothing with "" yields "", so empty text cells become '' in the
                ' value list.
                L &= "null,'" & (dr.Cells("Column_Uwagi").Value & "").replace("'", "''") & "','" & (dr.Cells("Column_Status").Value & "").replace("'", "''") & "','" & (dr.Cells("Column_Atrybut").Value & "").replace("'", "''") & "'"
                Call Tabela_Insert("dbo.JK_DRADETRO_Kompletacja_Wydr", pKol, L, "JK_DRADETRO_Kompletacja_Wydr_ID", "JK_DRADETRO_Kompletacja_Wydr_ID", False, 0)

                ' Only direct children are written; deeper descendants get rows only when their
                ' own grid row is reached and they are checked.
                For Each ntr In k2.Nodes
                    Dim k_ntr As NodeTag
                    k_ntr = ntr.Tag
                    dr2 = DGV.Rows(k_ntr._DGV_RowIndex)

                    L = "'" & Replace(My.User.Name, "'", "''") & "','" & dt & "',"
                    L &= "'" & Replace(ntr.Name, "'", "''") & "',"
                    L &= "'" & Replace(k_ntr._Top_Text, "'", "''") & "',"
                    L &= "'" & Format(k_ntr._Top_Data, "yyyy-MM-dd") & "',"
                    ' The level column holds the parent's level, not the child's.
                    L &= "" & iLev & ","

                    ' Attribute symbols win; otherwise the parent's depth decides, e.g. a
                    ' non-attribute child of a level-1 node is Twr, and a non-attribute child of a
                    ' level-2 node is Skladnik.
                    If k_ntr._Symbol = "pR2_AtrPoz" Or k_ntr._Symbol = "pR3_AtrTwr" Then
                        L &= "'Atr',"
                    ElseIf k2.Level >= 2 Then
                        L &= "'Skladnik',"
                    Else
                        L &= "'Twr',"
                    End If
                    L &= k._DGV_RowIndex & ","
                    L &= k_ntr._DGV_RowIndex & ","

                    L &= "'" & (dr2.Cells("Column_Kod").Value & "").replace("'", "''") & "',"
                    L &= "'" & (dr2.Cells("Column_Nazwa").Value & "").replace("'", "''") & "',"
                    If IsNothing(dr2.Cells("Column_Wymagane").Value) Then
                        L &= "0,"
                    ElseIf dr2.Cells("Column_Wymagane").Value.ToString.Trim = "" Then
                        L &= "0,"
                    Else
                        L &= Liczba_SQL(dr2.Cells("Column_Wymagane").Value) & ","
                    End If
                    L &= "'" & (dr2.Cells("Column_JM").Value & "").replace("'", "''") & "',"
                    If IsNothing(dr2.Cells("Column_Dostepne").Value) Then
                        L &= "0,"
                    ElseIf dr2.Cells("Column_Dostepne").Value.ToString.Trim = "" Then
                        L &= "0,"
                    Else
                        L &= Liczba_SQL(dr2.Cells("Column_Dostepne").Value) & ","
                    End If
                    L &= "null,"
                    L &= "'" & (dr2.Cells("Column_Uwagi").Value & "").replace("'", "''") & "',"
                    L &= "'" & (dr2.Cells("Column_Status").Value & "").replace("'", "''") & "',"
                    L &= "'" & (dr2.Cells("Column_Atrybut").Value & "").replace("'", "''") & "'"
                    Call Tabela_Insert("dbo.JK_DRADETRO_Kompletacja_Wydr", pKol, L, "JK_DRADETRO_Kompletacja_Wydr_ID", "JK_DRADETRO_Kompletacja_Wydr_ID", False, 0)
                Next
            Else
                oo()
            End If
        Next

    End Sub

End Class
