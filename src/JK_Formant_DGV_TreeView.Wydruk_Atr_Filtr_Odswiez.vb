' Copies grid rows into a print table and controls which grid rows are visible and when the grid
' can be repainted. dodaj_atr walks the attribute children of a tree node, reads each child's grid
' row through the row index in its NodeTag, and passes one comma-separated value list per child to
' Tabela_Insert; Liczba_SQL turns cell numbers into invariant-culture text for that list.
' Filtruj_DGV hides or shows rows by a case-insensitive text match and the row type held in the
' tree column's tag. Odswiezanie_On_Off(True) locks the buttons and menus and stops painting, and
' a later call with False undoes this; TreeView_DGV_Odswiez makes the True call before it reloads.
Imports System.Data.SqlClient
Imports System.Globalization
Imports JK_Bibliotekax_4
Imports _bib = JK_Bibliotekax_4.Module_JK_Funkcje
Imports _user = JK_Bibliotekax_4.Module_JK_Users
Imports _licz = JK_Bibliotekax_4.Module_JK_Licznik

Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl


#Region "Dodaj_Atr.."
    Private Sub dodaj_atr(ByVal pNode As TreeNode, ByVal pNodeTag As NodeTag, ByVal pSesja As String, pLevel_Top As String)

        Dim lNode As TreeNode

        ' Only direct children are visited, so attributes nested deeper under pNode are not
        ' written.
        For Each lNode In pNode.Nodes
            Dim fNodeTag As NodeTag = lNode.Tag
            Select Case fNodeTag._Symbol
                Case "pR2_AtrPoz", "pR3_AtrTwr"

                    ' The NodeTag keeps the child's grid row index, so cell values are read from
                    ' the grid, not from the tree node.
                    Dim fRow As DataGridViewRow = DGV.Rows(fNodeTag._DGV_RowIndex)
                    'Uzytkownik, Sesja
                    Dim Zapytanie As String = "'" & Replace(My.User.Name, "'", "''") & "','" & Replace(pSesja, "'", "''") & "',"
                    ' Each text value is wrapped in quotes and has each single quote doubled, so a
                    ' name such as O'Neil becomes 'O''Neil'.
                    Zapytanie += "'" & Replace(lNode.Name, "'", "''") & "',"
                    Zapytanie += "'" & Replace(pNodeTag._Top_Text, "'", "''") & "',"
                    Zapytanie += "'" & Format(pNodeTag._Top_Data, "yyyy-MM-dd") & "',"
                    'Top_Level 0 bedzie dla drzewa BRAK
                    'Drzewo     1 będzie dla drzewa WYDR
                    Zapytanie += "" & pLevel_Top & ","
                    'Typ_Wiersza
                    Zapytanie += "'" & "Atr" & "',"
                    'Parent_Index
                    Zapytanie += pNodeTag._DGV_RowIndex & ","

                    Zapytanie += fNodeTag._DGV_RowIndex & ","

                    ' Concatenating with an empty string turns a Nothing cell into empty text
                    ' before Replace runs.
                    Zapytanie &= "'" & (fRow.Cells("Column_Kod").Value & "").replace("'", "''") & "',"
                    Zapytanie &= "'" & (fRow.Cells("Column_Nazwa").Value & "").replace("'", "''") & "',"
                    'wart_wym
                    If IsNothing(fRow.Cells("Column_Wymagane").Value) Then
                        ' An empty or blank required value is written as 0, not as null.
                        Zapytanie += "0,"
                    Else
                        If fRow.Cells("Column_Wymagane").Value.ToString.Trim = "" Then
                            Zapytanie += "0,"
                        Else
                            Zapytanie += "" & Liczba_SQL(fRow.Cells("Column_Wymagane").Value) & ","
                        End If
                    End If
                    'jm
                    Zapytanie &= "'" & (fRow.Cells("Column_JM").Value & "").replace("'", "''") & "',"
                    'wart_dost
                    If IsNothing(fRow.Cells("Column_Dostepne").Value) Then
                        Zapytanie += "0,"
                    Else
                        If fRow.Cells("Column_Dostepne").Value.ToString.Trim = "" Then
                            Zapytanie += "0,"
                        Else
                            Zapytanie += "" & Liczba_SQL(fRow.Cells("Column_Dostepne").Value) & ","
                        End If
                    End If
                    ' A literal null fills this position in the value list.
                    Zapytanie += "null,"
                    Zapytanie &= "'" & (fRow.Cells("Column_Uwagi").Value & "").replace("'", "''") & "',"
                    Zapytanie &= "'" & (fRow.Cells("Column_Status").Value & "").replace("'", "''") & "',"
                    Zapytanie &= "'" & (fRow.Cells("Column_Atrybut").Value & "").replace("'", "''") & "'"

                    ' One Tabela_Insert call is made for each matching child, so rows are written
                    ' in the order of pNode.Nodes.
                    Tabela_Insert("dbo.JK_DRADETRO_Kompletacja_Wydr", pKol, Zapytanie, "JK_DRADETRO_Kompletacja_Wydr_ID", "JK_DRADETRO_Kompletacja_Wydr_ID", False, 0)

                Case Else
                    oo()
            End Select
        Next

    End Sub

    Private Shared Function Liczba_SQL(ByVal pWartosc As Object) As String
        Dim lTekst As String = pWartosc.ToString.Trim.Replace(",", ".")
        ' A comma is first turned into a dot, so "12,5" becomes "12.5" and parses as 12.5 whatever
        ' the user's culture. Text that is not a number, for example "1,234.5", which becomes
        ' "1.234.5", makes Decimal.Parse throw and ends the dodaj_atr loop.
        Dim lLiczba As Decimal = Decimal.Parse(lTekst, NumberStyles.Float, CultureInfo.InvariantCulture)
        Return lLiczba.ToString(CultureInfo.InvariantCulture)
    End Function
#End Region

#Region "Wyszkowaj_DGV.."
    Private Sub Button_Drukuj_Opcje_Click(sender As Object, e As EventArgs) Handles Button_Drukuj_Opcje.Click
        ' The menu's right edge is lined up with the button's right edge, just below the button.
        CMS_DrukujOpcje.Show(Button_Drukuj_Opcje, New Point(Button_Drukuj_Opcje.Width - CMS_DrukujOpcje.Width, Button_Drukuj_Opcje.Height))
    End Sub

    Public Sub Filtruj_DGV(_Tekst As String, _RO As Boolean, _TZ As Boolean)

        ' Both the search text and the cell texts are upper-cased, so the match ignores case.
        _Tekst = _Tekst.ToUpper()

        For Each lRow As DataGridViewRow In DGV.Rows
            Dim lNode As TreeNode = JK_Get_TreeNode_by_Key_FullPath(lRow.Cells(TV_Col_Key_Index).Value)
            Dim lNodeTag As NodeTag = lNode.Tag
            Dim fTreeStat As _TreeStatus = lRow.Cells(TV_Col_Tree_Index).Tag
            Select Case fTreeStat.Row_Typ
                Case "pR1"
                    ' InStr with an empty search text returns 1, so an empty filter matches every
                    ' row. The visibility of a matching row then depends only on the flags.
                    If InStr((lRow.Cells("Column_Magazyn").Value & "").ToString.ToUpper(), _Tekst) > 0 Or
                    InStr((lRow.Cells("Column_Kod").Value & "").ToString.ToUpper(), _Tekst) > 0 Or
                    InStr((lRow.Cells("Column_Nazwa").Value & "").ToString.ToUpper(), _Tekst) > 0 Then
                        lRow.Visible = _RO
                    Else
                        lRow.Visible = False
                    End If
                Case "pR2", "pR3"
                    If InStr((lRow.Cells("Column_Magazyn").Value & "").ToString.ToUpper(), _Tekst) > 0 Or
                    InStr((lRow.Cells("Column_Kod").Value & "").ToString.ToUpper(), _Tekst) > 0 Or
                    InStr((lRow.Cells("Column_Nazwa").Value & "").ToString.ToUpper(), _Tekst) > 0 Then
                        ' A matching pR2 or pR3 row is shown only when its node is not marked
                        ' _Prosty and _TZ is set.
                        If Not lNodeTag._Prosty And _TZ Then
                            lRow.Visible = True
                        Else
                            lRow.Visible = False
                        End If
                    Else
                        lRow.Visible = False
                    End If
                Case "pR1_AtrTwr", "pR2_AtrPoz", "pR2_AtrTwr", "pR3_AtrTwr"
                    oo()
                    ' Attribute rows are always hidden while filtering, whatever the text.
                    lRow.Visible = False
                Case Else
                    oo()
                    lRow.Visible = False
            End Select
        Next

    End Sub
#End Region

#Region "Procedury powiazane"
    Private Sub Odswiezanie_On_Off(_On As Boolean)
        If _On Then
            ContextMenuStrip_DGV.Enabled = False
            Panel_PrzyciskiDGVTree.Enabled = False
            If Not IsNothing(Parent_Panel_PrzyciskiDGVTree) Then Parent_Panel_PrzyciskiDGVTree.Enabled = False
            Label_Ladowanie_Danych.Visible = True

            ' Painting is suspended, and the grid is hidden, so bulk row changes are not redrawn
            ' one at a time.
            SendMessage(DGV.Handle, WM_SETREDRAW, False, 0)
            DGV.Visible = False
        Else
            ' Rows are resized while redraw is still off, so the single Refresh after it paints
            ' the final layout.
            ResizeRows(-1)
            SendMessage(DGV.Handle, WM_SETREDRAW, True, 0)
            DGV.Refresh()
            DGV.Visible = True
            Label_Ladowanie_Danych.Visible = False
            ContextMenuStrip_DGV.Enabled = True
            Panel_PrzyciskiDGVTree.Enabled = True
            If Not IsNothing(Parent_Panel_PrzyciskiDGVTree) Then Parent_Panel_PrzyciskiDGVTree.Enabled = True
            ' With barcode reader handling on, focus goes back to the search box so the next scan
            ' lands there.
            If Obsluga_Czytnikiem_Kodow Then
                TextBox_Szukaj.Focus()
            Else
                DGV.Focus()
            End If

        End If
    End Sub
#End Region

#Region "Dodatki.."
    Public Sub TreeView_DGV_Odswiez()
        ' Leaving filtering mode comes before the reload.
        _czy_Tryb_Filtrowania = False
        Odswiezanie_On_Off(True)
        Button_ExpandAll.Enabled = True
        Button_Expand.Enabled = True
        Button_Colapse.Enabled = True
        Button_ColapseAll.Enabled = True

        TSMI_Colapse.Enabled = True
        TSMI_ColapseAll.Enabled = True
        TSMI_Expand.Enabled = True
        TSMI_ExpandAll.Enabled = True

        Wypelnij_Kompletacje()
    End Sub
#End Region
End Class
