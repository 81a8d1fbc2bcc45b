' Builds a tree of product components and mirrors it as rows of a DataGridView inside this user
' control, along with the nested types for columns, node tags and checked rows. DodajTree walks
' pTab3_0_View recursively from a given item. For each component it adds one TreeNode and tags it
' with a NodeTag that holds a private one-row copy of the component's data. DodajRow0 later turns
' a tagged node into a grid row and stores a _TreeStatus in its tree cell. Required quantities
' multiply down the levels, and the produced count of a visible row is raised by scanner text or
' by a button.
Imports JK_Bibliotekax_4
Imports JK_Bibliotekax_4.JK_Module1

Partial Public Class JK_Formant_DGV_TreeView
    Inherits UserControl

#Region " Public "

    ''' <summary>
    ''' Holds column definitions in an array that grows by one per AddNew. Because this is a
    ''' structure, AddNew on a copy replaces only the copy's array, so the owner's field must be
    ''' used directly.
    ''' </summary>
    Public Structure KolumnyClass
        Public Kolumny() As Kolumna

        ''' <summary>
        ''' ReDim Preserve makes a new array one longer, or of size 1 when none exists, and copies
        ''' the old entries, so the new column always lands at the last index.
        ''' </summary>
        Public Sub AddNew(ByVal _Kolumna As Kolumna)

            If IsNothing(Kolumny) Then
                ReDim Preserve Kolumny(0)
            Else
                ReDim Preserve Kolumny(Kolumny.Length)
            End If

            Kolumny(Kolumny.Length - 1) = _Kolumna
        End Sub

        ''' <summary>
        ''' Ustawienie widoczności kolumny po podaniu nazwy kolumny
        ''' </summary>
        Public Sub set_Kolumna_Visible(_Kolumna_Name As String, _Visible As Boolean)

            ' Kolumny must already hold entries. Names are compared in upper case, so "qty"
            ' matches "QTY", and only the first match is changed.
            For i = 0 To Kolumny.Length - 1
                If Kolumny(i).Name.ToUpper = _Kolumna_Name.ToUpper Then
                    Kolumny(i).Visible = _Visible
                    Exit For
                End If
            Next

        End Sub

        Public Structure Kolumna
            Public Name As String
            Public HeaderText As String
            Public Alignment As DataGridViewContentAlignment
            Public Format As String
            Public DataPropertyName As String
            Public DataColumnName() As String
            Public Visible As Boolean
        End Structure
    End Structure

    ''' <summary>
    ''' Per-row state kept in the Tag of the tree cell. DodajRow0 fills the key, full path and
    ''' level, sets the row type from the node's _Symbol, and shows the check box only for nodes
    ''' whose _Prosty is False.
    ''' </summary>
    Public Class _TreeStatus
        Public RowIndex As Integer
        Public NodeKey As String
        Public NodeFullPath As String
        Public RowCheckBoxVisible As Boolean = False
        Public Row_Typ As String
        Public Level As Integer = 0
    End Class
#End Region

#Region " Deklaracje "
    Private Enum CtrlC_Typ
        Text = 0
        Image = 1
    End Enum

    ''' <summary>
    ''' Values 3 to 6 name combinations of the single flags 0 to 2, and -1 names no flag.
    ''' </summary>
    Private Enum Flaga
        PUSTA = -1
        ZIELONA_0 = 0
        NIEBIESKA_1 = 1
        CZERWONA_2 = 2
        ZIELONA_NIEBIESKA_3 = 3
        ZIELONA_CZERWONA_4 = 4
        NIEBIESKA_CZERWONA_5 = 5
        ZIELONA_NIEBIESKA_CZERWONA_6 = 6
        AtrybutTowaru = 7
        AtrybutDokumentu = 8
    End Enum

    Private Structure Kolorowanie_Cell_Class
        Dim _Font As System.Drawing.Font
        Dim _ForeColor As System.Drawing.Color
        Dim _BackColor As System.Drawing.Color
        Dim _TextFormatFlags As System.Windows.Forms.TextFormatFlags
    End Structure

    ''---------------------------------------
    ' Tag dla każdego node'a
    Public Structure NodeTag
        ''' <summary>
        ''' DodajTree fills this per node. _DataRowView is a one-row table owned by that node, and
        ''' _Dostepne_Ilosc is the available minus the required quantity. The _Top_ fields are
        ''' copied unchanged from the parent, so every descendant carries the values of its topmost
        ''' node.
        ''' </summary>
        Dim _DGV_RowIndex As Integer
        Dim _Symbol As String '#
        Dim _DataRowView As DataRowView '#
        Dim _Prosty As Boolean '#
        Dim _Towar As Boolean '#
        Dim _Dostepne_Ilosc As Double
        Dim _Wymagane As Double
        Dim _Top_TrnID As Integer '#
        Dim _Top_Text As String '#
        Dim _Top_Data As DateTime
        Dim _Key_CRC As Integer '#
    End Structure

    ''' <summary>
    ''' Print settings whose parameters are two-element string arrays {key, value}. AddNewParam
    ''' creates the list on first use, while ClearParam always swaps in a new empty list.
    ''' </summary>
    Private Structure Drukuj_Tag
        Public File_RPT As String
        Public Param_Array As ArrayList
        Public SelectionFormula As String

        Public Sub AddNewParam(ByVal _Key As String, ByVal _Value As String)
            If IsNothing(Param_Array) Then Param_Array = New ArrayList
            Param_Array.Add(New String() {_Key, _Value})
        End Sub

        Public Sub ClearParam()
            Param_Array = New ArrayList
        End Sub
    End Structure

    ''' <summary>
    ''' Growable array of checked rows. Lenght reports 0 while nothing has been added and the array
    ''' is still Nothing.
    ''' </summary>
    Public Structure TreeView_CheckedRows_Class
        Public TreeView_CheckedRows() As TreeView_CheckedRow

        Public Sub AddNew(ByVal _TreeView_CheckedRow As TreeView_CheckedRow)

            ' Growth works as in KolumnyClass.AddNew. A failure is only reported through the
            ' message routine, and the row is not added.
            Try
                If IsNothing(TreeView_CheckedRows) Then
                    ReDim Preserve TreeView_CheckedRows(0)
                Else
                    ReDim Preserve TreeView_CheckedRows(TreeView_CheckedRows.Length)
                End If

                TreeView_CheckedRows(TreeView_CheckedRows.Length - 1) = _TreeView_CheckedRow
            Catch ex As Exception
                _Bledy_Obsluga_Komunikatow_Catch("Błąd dodawania zapisuKB: ", ex, JK_Funkcje_Graficzne._Tlo.Czerwone, JK_Funkcje_Graficzne._Ikona.Blad)
            End Try

        End Sub

        ''' <summary>
        ''' Converts to a List to drop the element and back to an array, so later indexes shift down
        ''' by one. Index must lie within the current length.
        ''' </summary>
        Public Sub RemoveAt(ByVal Index As Integer)
            Dim My_List = TreeView_CheckedRows.ToList
            My_List.RemoveAt(Index)
            TreeView_CheckedRows = My_List.ToArray()
        End Sub

        Public Function Lenght() As Integer
            If IsNothing(TreeView_CheckedRows) Then
                Return 0
            Else
                Return TreeView_CheckedRows.Length
            End If
        End Function

        ''' <summary>
        ''' Pairs the checked node and its row with the node's top-level node and row, plus its
        ''' level, warehouse number and available quantity.
        ''' </summary>
        Public Structure TreeView_CheckedRow
            Public Top_Node_Text As String
            Public Node_Level As Integer
            Public Magazyn As Integer

            Public CurrentNode As TreeNode
            Public CurrentDataRowView As DataRowView

            Public TopNode As TreeNode
            Public TopDataRowView As DataRowView
            Public Dostepna_Ilosc As Double
        End Structure
    End Structure

#End Region

#Region " Metody "
    ''' <summary>
    ''' Adds under _parentN one node per row that pTab3_0_View.FindRows returns for _Twr_TwrId,
    ''' matched on the view's sort key. It recurses into components that are themselves products.
    ''' The recursive call omits _Tre_TreID, so the attribute filter applies only to the call that
    ''' received it, not to deeper levels.
    ''' </summary>
    Private Sub DodajTree(ByRef _parentN As TreeNode,
                          ByVal _Twr_TwrId As Integer,
                          ByVal _Parent_Ilosc As Double,
                          Optional ByVal _Tre_TreID As Integer = -1)

        Dim Dodaj_Wezel As Boolean

        Dim PdRT3_View As DataRowView()
        PdRT3_View = pTab3_0_View.FindRows(_Twr_TwrId)

        Dim Key0 As Object
        Dim nodeA As TreeNode
        Dim NT0 As JK_Formant_DGV_TreeView.NodeTag

        ' Stays True until the first node of this call is added, so Dodaj_Atrybut_3 runs once per
        ' call, for the first kept component only.
        Dim Dodaj_Atrybut As Boolean = True

        For Each myPdRT3 In PdRT3_View

            Dodaj_Wezel = True

            ' For attribute-based recipes a component is filtered only if it carries the 'Tak'
            ' attribute. It is then kept only when every attribute of the document element has a
            ' mapping row for this component. A database error is shown and drops the node.
            If pRec_oparta_o_Atr Then 'Dla receptur opartych o atrybuty
                If _Tre_TreID <> -1 Then
                    Try
                        Dim TraElemAtr_Ilosc_Table As DataTable = Tabela_Select(" top(1) TwA_WartoscTxt", "CDN.TwrAtrybuty", _
                                                       "TwA_WartoscTxt = 'Tak' and TwA_DeAId = " & Produkcja_Atrybuty_ID_Atrybutu_Towaru & " and TwA_TwrId = " & myPdRT3("v_TwrId"), "", False, 0)
                        If TraElemAtr_Ilosc_Table.Rows.Count > 0 Then
                            Dim TraElemAtr_Table As DataTable = Tabela_Select(" *", "CDN.TraElemAtr", _
                                                           "TrA_TrEId = " & _Tre_TreID, "", False, 0)

                            For Each TraElemAtr_Row As DataRow In TraElemAtr_Table.Rows
                                Dim JK_DRADETRO_Kompletacja_Map_Table As DataTable = Tabela_Select("*", "dbo.JK_DRADETRO_Kompletacja_Map", _
                                                                "JK_DRADETRO_Kompletacja_Map_AtrID = " & TraElemAtr_Row("TrA_DeAId") & _
                                                                " and JK_DRADETRO_Kompletacja_Map_Wartosc = '" & TraElemAtr_Row("TrA_Wartosc").ToString.Replace("'", "''") & "'" & _
                                                                " and JK_DRADETRO_Kompletacja_Map_TwrID = " & myPdRT3("v_TwrID"), "", False, 0)

                                If JK_DRADETRO_Kompletacja_Map_Table.Rows.Count = 0 Then Dodaj_Wezel = False
                            Next

                        End If

                    Catch ex As Exception
                        Dodaj_Wezel = False
                        JK_Komunikat_Blad()

                    End Try
                End If
            End If

            ' Equivalent to Not pRec_oparta_o_Atr Or Dodaj_Wezel, so without attribute recipes
            ' every row is added.
            If Not (pRec_oparta_o_Atr) Or (pRec_oparta_o_Atr And Dodaj_Wezel) Then

                Dim NodeE As New TreeNode
                ' The key is a CRC32 of the parent's name plus the padded PdR and PdS ids, so the
                ' same component under different parents gets different keys. For example, parent
                ' "X" with PdRId 12 and PdSID 5 hashes the text "XpR3_0000012_0000005".
                Key0 = JK_CRC32_Oddaj(_parentN.Name & "pR3_" & Format(myPdRT3("v_PdRId"), "0000000") & "_" & Format(myPdRT3("PdS_PdSID"), "0000000"), JK_CRC32_Module._Encoding_Enum.UTF8)
                ' The text prefix is T or U by v_TwrTyp = 1, then Z or P by v_TwrProdukt = 1, so a
                ' type-1 product shows "[TZ] " before its code.
                NodeE = _parentN.Nodes.Add(Key0, _
                                           "[" & IIf(myPdRT3("v_TwrTyp") = 1, "T", "U") & IIf(myPdRT3("v_TwrProdukt") = 1, "Z", "P") & "] " & myPdRT3("v_TwrKod"))

                ' Clone copies only the schema, so each node gets its own one-row table and
                ' changing its quantity leaves pTab3_0_View untouched.
                Dim Local_PdR_T3_Table = pTab3_0_View.Table.Clone
                Local_PdR_T3_Table.ImportRow(myPdRT3.Row)

                ' The required amount is the recipe quantity times the parent's required amount: 2
                ' per unit under a parent needing 3 gives 6.
                Local_PdR_T3_Table.Rows(0)("v_Wymagane") = myPdRT3("v_IloscRec") * _Parent_Ilosc
                Local_PdR_T3_Table.Rows(0).EndEdit()
                Local_PdR_T3_Table.Rows(0).AcceptChanges()

                ' The row's values are replaced by those of the row Odczytaj_Status returns for
                ' this key. v_Wymagane is set beforehand, so the view passed in already holds it.
                Local_PdR_T3_Table.Rows(0).ItemArray = Odczytaj_Status(Local_PdR_T3_Table.DefaultView(0), Key0).Row.ItemArray

                nodeA = NodeE
                ' Resets every field to its default, so nothing from the previous component
                ' carries into this tag.
                NT0 = Nothing
                With NT0
                    ._Key_CRC = Key0
                    ._Symbol = "pR3"
                    ._DataRowView = Local_PdR_T3_Table.DefaultView.Item(0)
                    ._Towar = IIf(myPdRT3("v_TwrTyp") = 1, True, False)
                    ._Prosty = IIf(myPdRT3("v_TwrProdukt") = 0, True, False)


                    ' Goes negative when the requirement exceeds v_Dostepne: 4 available and 6
                    ' required gives -2.
                    ._Dostepne_Ilosc = myPdRT3("v_Dostepne") - Local_PdR_T3_Table.Rows(0)("v_Wymagane")

                    ' Late-bound access, so the parent's Tag must already hold a NodeTag.
                    ._Top_TrnID = _parentN.Tag._Top_TrnID
                    ._Top_Text = _parentN.Tag._Top_Text
                    ._Top_Data = _parentN.Tag._Top_Data
                End With

                nodeA.Tag = NT0

                If Dodaj_Atrybut Then Dodaj_Atrybut_3(nodeA, _parentN, myPdRT3.Row)
                Dodaj_Atrybut = False

                ' The computed requirement becomes the next level's parent quantity, so a
                ' sub-component needing 4 per unit under the 6 above needs 24.
                If myPdRT3("v_TwrProdukt") = 1 Then DodajTree(nodeA, myPdRT3("v_TwrId"), Local_PdR_T3_Table.Rows(0)("v_Wymagane"))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds one grid row for pNode from its NodeTag and appends it to DGV. Only root nodes start
    ''' visible.
    ''' </summary>
    Private Sub DodajRow0(ByRef pNode As TreeNode)

        Dim NT1 As New JK_Formant_DGV_TreeView.NodeTag

        Dim NR1 As New System.Windows.Forms.DataGridViewRow

        If pNode.Level > 0 Then NR1.Visible = False

        NR1.CreateCells(DGV)

        NT1 = pNode.Tag

        With NR1.Cells(TV_Col_Tree_Index)
            Dim _Status As New _TreeStatus

            _Status.NodeKey = pNode.Name
            _Status.NodeFullPath = pNode.FullPath
            _Status.RowCheckBoxVisible = Not NT1._Prosty
            _Status.Row_Typ = NT1._Symbol
            _Status.Level = pNode.Level

            .Tag = _Status
        End With

        NR1.Cells(TV_Col_Tree_Index).Value = pNode.Text
        NR1.Cells(TV_Col_Key_Index).Value = pNode.Name
        NR1.Cells(TV_Col_Key_Index_CRC).Value = NT1._Key_CRC

        Dim MColls As Integer

        ' Columns whose DataPropertyName is missing from the node's table, and a photo cell without a photo, are left empty.
        For i = 2 To DGV.Columns.Count - 1
            ' Cells from index 2 on are filled by matching each column's DataPropertyName to a
            ' column of the node's own one-row table. Columns with a blank name are skipped.
            If DGV.Columns(i).DataPropertyName.Trim <> "" Then
                MColls = NT1._DataRowView.DataView.Table.Columns.IndexOf(DGV.Columns(i).DataPropertyName)
                If MColls > -1 AndAlso Not (i = DGV_Col_FOTO_Index AndAlso IsDBNull(NT1._DataRowView.Row.ItemArray(MColls))) Then NR1.Cells(i).Value = NT1._DataRowView.Row.ItemArray(MColls)
            End If
        Next

        ' Lets the UI process pending messages while many rows are added, so event handlers may
        ' run in the middle of this method.
        Application.DoEvents()

        ' Setting MinimumHeight as well keeps rows from being shrunk below ImageSize plus four
        ' pixels.
        NR1.Height = ImageSize + 4 'Zabrak odstępu między wierszami.
        NR1.MinimumHeight = ImageSize + 4 'Zabrak odstępu między wierszami.

        DGV.Rows.Add(NR1)

        pNode.Tag = NT1
    End Sub

#End Region

#Region " Obsługa zdarzeń "

    Private Sub TextBox_Szukaj_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Szukaj.TextChanged
    End Sub
    ''' <summary>
    ''' Handles scanner text of the form "^key" or "^key^value". "^123^A" splits into "", "123" and
    ''' "A", so Atr becomes 1 and "A" goes into the cell Tag, while "^123" leaves the value Nothing.
    ''' Text not starting with "^" is ignored.
    ''' </summary>
    Private Sub Obsluga_Czytnika_Kodow()
        If Microsoft.VisualBasic.Left(TextBox_Szukaj.Text.Trim, 1) = "^" Then
            Dim ParamList() As String = TextBox_Szukaj.Text.Trim.Split("^")
            Dim Atr = 0 'Jeżeli nie podamy atrybutu to będzie użyty pierwszy z brzegu atrybut.
            If ParamList.Length > 2 Then Atr = 1
            ' The first visible row whose CRC key equals the scanned key gets the count. Hidden
            ' matches are passed over and the search continues.
            For Each item As DataGridViewRow In DGV.Rows
                If item.Cells("Column_TreeView_Key_CRC").Value = ParamList(1) Then
                    If item.Visible Then
                        ' DBNull is replaced with 0 so the increment works on a number.
                        If IsDBNull(item.Cells("Column_Wyprodukowano").Value) Then item.Cells("Column_Wyprodukowano").Value = CInt(0)
                        Dim CurrentCell As System.Windows.Forms.DataGridViewCell = DGV.Rows(item.Index).Cells("Column_Wyprodukowano") ' the cell you want to be in edit mode
                        DGV.CurrentCell = CurrentCell                                                                                ' set the current cell
                        ' The increment happens between BeginEdit and EndEdit with the Tag set, so
                        ' code run while the edit is committed can tell a scan from a manual
                        ' change. The Tag is cleared right after.
                        DGV.BeginEdit(False)
                        item.Cells("Column_Wyprodukowano").Value += 1
                        If Atr = 1 Then
                            item.Cells("Column_Wyprodukowano").Tag = New String() {"Z kolektora", ParamList(Atr + 1)}
                        Else
                            item.Cells("Column_Wyprodukowano").Tag = New String() {"Z kolektora", Nothing}
                        End If
                        DGV.EndEdit()
                        item.Cells("Column_Wyprodukowano").Tag = Nothing


                        ' Clearing and refocusing readies the box for the next scan, and Exit For
                        ' stops after one row.
                        TextBox_Szukaj.Text = ""
                        TextBox_Szukaj.Focus()
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Adds one to the produced count of the first selected row if it is visible. Unlike the
    ''' scanner path, no edit is begun or ended and no Tag marks the source.
    ''' </summary>
    Private Sub Button_Wyprodukowano_Click(sender As Object, e As EventArgs) Handles Button_Wyprodukowano.Click
        If DGV.SelectedRows.Count > 0 Then
            Dim Row As DataGridViewRow = DGV.SelectedRows.Item(0)
            If Row.Visible Then
                If IsDBNull(Row.Cells("Column_Wyprodukowano").Value) Then Row.Cells("Column_Wyprodukowano").Value = CInt(0)
                Dim CurrentCell As System.Windows.Forms.DataGridViewCell = DGV.Rows(Row.Index).Cells("Column_Wyprodukowano") ' the cell you want to be in edit mode
                DGV.CurrentCell = CurrentCell
                Row.Cells("Column_Wyprodukowano").Value += 1
                TextBox_Szukaj.Text = ""
                TextBox_Szukaj.Focus()
            End If
        End If
    End Sub

    Private Sub HScrollBar_Zdjecia_Scroll(sender As Object, e As ScrollEventArgs) Handles HScrollBar_Zdjecia.Scroll

    End Sub

#End Region

    Private Sub Button_Drukuj_Click(sender As Object, e As EventArgs) Handles Button_Drukuj.Click

    End Sub
End Class
