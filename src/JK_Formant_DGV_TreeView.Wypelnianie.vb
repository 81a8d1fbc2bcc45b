Imports JK_DRADETRO_Kompletacja.JK_Formant_DGV_TreeView
Imports JK_Bibliotekax_4.DataGridView
Imports JK_Bibliotekax_4.Module_Form_Status
Imports JK_Bibliotekax_4.JK_CRC32_Module
Imports JK_Bibliotekax_4.Module_JK_Funkcje
Imports JK_Bibliotekax_4.Module_JK_Tabele
Imports JK_Bibliotekax_4.JK_Reduktor_Pamieci
Imports JK_Bibliotekax_4.Private_Sets
Partial Public Class JK_Formant_DGV_TreeView
    Inherits UserControl


    ''' <summary>
    ''' Rebuilds the tree and grid from the database: it reads the documents, adds one top node per
    ''' document with its elements below it, and expands product elements into components. It then
    ''' sets flags, drops documents flagged red when the checkbox says so, and rebuilds the status
    ''' combo cells. Last, it records each node's grid row index, which the printout and attribute
    ''' code later use to reach grid rows.
    ''' </summary>
    Private Sub Wypelnij_Kompletacje()

        ' TreeView_DGV_Odswiez already calls this with True; the True branch only sets the same
        ' states again, and the single False call near the end undoes both.
        Odswiezanie_On_Off(True)

        DGV.Rows.Clear()
        ' BeginUpdate is paired with the EndUpdate below, so the tree is not repainted while
        ' thousands of nodes are added.
        TV.BeginUpdate()
        TV.Visible = False
        TV.Nodes.Clear()

        ' Ticks are 100-nanosecond units. pCzas_wypelnienia is reset before each phase to time
        ' that phase for the debug log, while pCzas_całkowity times the whole method.
        Dim pCzas_wypelnienia As Long = Now.Ticks
        Dim pCzas_całkowity As Long = Now.Ticks

        Dim i As Integer

        Form1.TS_ProgressBar.Visible = True
        ' Lets the progress bar paint before the long synchronous load starts.
        Application.DoEvents()

        pCzas_wypelnienia = Now.Ticks
        Wypelnij_Kompletacje_SQL_Select(pCzas_wypelnienia)
        ' Cleared right after the select, so the current level-one filter counts as applied.
        _Filtr_Poziom1_Changed = False

        Dim pComboBoxCell As DataGridViewComboBoxCell
        Dim pSufixx As String

        Dim pRejestr_ID_atrybutu_Towaru_do_filtrowania_dokumentow_NIE_posiadajacych_pozycji_z_tym_towarem As Integer

        Dim v_TreeNode As New TreeNode
        Dim v_KeyCRC As Integer

        ' The registry value is converted to Integer here, so a non-numeric value throws before
        ' any query runs.
        pRejestr_ID_atrybutu_Towaru_do_filtrowania_dokumentow_NIE_posiadajacych_pozycji_z_tym_towarem = Rejestr_ID_atrybutu_Towaru_do_filtrowania_dokumentow_NIE_posiadajacych_pozycji_z_tym_towarem.ToString
        ' Keeps only documents that have at least one element whose article carries the registry
        ' attribute with the text value 'Tak'. The clause starts with " and", so it can be
        ' appended straight after the filter.
        pSufixx = " and exists(SELECT CDN.TraElem.TrE_TrNId FROM CDN.TwrAtrybuty INNER JOIN CDN.TraElem ON CDN.TwrAtrybuty.TwA_TwrId = CDN.TraElem.TrE_TwrId  WHERE (CDN.TraElem.TrE_TrNId = trn_trnid) AND (CDN.TwrAtrybuty.TwA_DeAId = " & pRejestr_ID_atrybutu_Towaru_do_filtrowania_dokumentow_NIE_posiadajacych_pozycji_z_tym_towarem & ") AND (CDN.TwrAtrybuty.TwA_WartoscTxt = N'Tak')) "

        Dim pTreeStatus As _TreeStatus
        Dim DataList As ArrayList

        Dim pTab_1 As DataTable
        Dim pTab_1_View As DataView
        Dim pStatus As Object

        Dim j As Integer
        Dim pNode As TreeNode
        Dim pView_Row As DataRowView

        Dim V_Reci() As DataRowView
        Dim pJ_Row As Integer
        Dim v_Reci_Row As DataRowView
        Dim pNode_0 As TreeNode
        Dim pNodeTag As NodeTag
        '------
        Dim pDGV_Col As DataGridViewColumn
        Dim pNodeTag_0 As NodeTag


        ' With the checkbox off, the extra condition is dropped and documents without such
        ' elements are listed too.
        If Form1.CheckBox_Ukryj_Dok_bez_poz_do_kompletacji.Checked = False Then pSufixx = ""
        Form_Status_Dodaj_Opis_Debug(" odczyt TraNag :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim)
        pCzas_wypelnienia = Now.Ticks

        ' The registry value is trimmed and upper-cased before the compare, so "tak " also
        ' matches. The two selects differ only in the extra TrN_ZwroconoCalaIlosc condition.
        If Rejestr_Pokazuj_RO_tylko_niezrealizowanie_oraz_w_trakcie_realizacji.ToString.Trim.ToUpper = "TAK" Then
            ' Arguments are the column list, the FROM clause, the WHERE clause and the ORDER BY.
            ' _Filtr_Poziom1 follows a trailing "and", so it must hold a complete condition. Its
            ' DataDok name is rewritten to Trn_DataDok, the column in this join.
            pTab_1 = Tabela_Select("null as v_IloscRec, " &
                                                                 "'' as v_StatusKody, " &
                                                                 " null as v_Wyprodukowano, " &
                                                                 "'' as v_Uwagi, " &
                                                                 "'' as v_Status, " &
                                                                 "TrN_MagZrdId AS v_MagazynID, " &
                                                                 "(SELECT Mag_Symbol FROM CDN.Magazyny WHERE (Mag_MagId = TrN_MagZrdId)) AS Magazyn, " &
                                                                 "Knt_Kod as v_TwrKod, " &
                                                                 "Trn_TrnID, " &
                                                                 "Trn_PodNazwa1 as v_Nazwa, " &
                                                                 "Trn_NumerPelny, " &
                                                                 "Trn_DataDok as v_DataDok, " &
                                                                 "Trn_RazemBrutto as v_WartoscZakupu, " &
                                                                 "TrN_NumerObcy as v_NrZamowienia" _
                                                               ,
                                                                 "CDN.TraNag INNER JOIN CDN.Kontrahenci ON CDN.TraNag.TrN_PodID = CDN.Kontrahenci.Knt_KntId" _
                                                               ,
                                                                 " TrN_Bufor=0 and " &
                                                                 "( Trn_TypDokumentu = 308 ) and  " &
                                                                 "( TrN_ZwroconoCalaIlosc <= 2 ) and " &
                                                                 _Filtr_Poziom1.Replace("DataDok", "Trn_DataDok") &
                                                                 pSufixx _
                                                               ,
                                                                 " TrN_NumerString , TrN_NumerNr"
                                                              )
        Else
            pTab_1 = Tabela_Select("null as v_IloscRec, " &
                                                  "'' as v_StatusKody, " &
                                                  " null as v_Wyprodukowano, " &
                                                  "'' as v_Uwagi, " &
                                                  "'' as v_Status, " &
                                                  "TrN_MagZrdId AS v_MagazynID, " &
                                                  "(SELECT Mag_Symbol FROM CDN.Magazyny WHERE (Mag_MagId = TrN_MagZrdId)) AS Magazyn, " &
                                                  "Knt_Kod as v_TwrKod, " &
                                                  "Trn_TrnID, " &
                                                  "Trn_PodNazwa1 as v_Nazwa, " &
                                                  "Trn_NumerPelny, " &
                                                  "Trn_DataDok as v_DataDok, " &
                                                  "Trn_RazemBrutto as v_WartoscZakupu, " &
                                                  "TrN_NumerObcy as v_NrZamowienia" _
                                                ,
                                                  "CDN.TraNag INNER JOIN CDN.Kontrahenci ON CDN.TraNag.TrN_PodID = CDN.Kontrahenci.Knt_KntId" _
                                                ,
                                                  " TrN_Bufor=0 and " &
                                                  "( Trn_TypDokumentu = 308 ) and   " &
                                                  _Filtr_Poziom1.Replace("DataDok", "Trn_DataDok") &
                                                  pSufixx _
                                                ,
                                                  " TrN_NumerString , TrN_NumerNr"
                                               )
        End If

        ' Each v_* alias becomes a column name that later code reads by name, for example
        ' v_DataDok for the node's _Top_Data.
        pTab_1.TableName = "TraNag"

        ' The view has no sort or filter, so iterating it keeps the query's ORDER BY, and the
        ' tree's top nodes follow document number order.
        pTab_1_View = New DataView
        pTab_1_View.BeginInit()
        pTab_1_View.Table = pTab_1
        pTab_1_View.EndInit()

        Form_Status_Dodaj_Opis_Debug(" TraNag :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim)
        pCzas_wypelnienia = Now.Ticks

        Form_Status_Dodaj_Opis_Debug("#SRedukuj_Pamiec...")
        JK_Redukuj_Pamiec()
        Form_Status_Dodaj_Opis_Debug("#SRedukuj_Pamiec.")

        Form_Status_Dodaj_Opis_Debug(" JK_Redukuj_Pamiec :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim)

        Form1.TSL_Status.Text = "start wypełniania danych..."

        pCzas_wypelnienia = Now.Ticks
        Form_Status_Dodaj_Opis_Debug(" pTab_1_View (pozycji do przerobienia: " & pTab_1_View.Count & ") ")
        i = 0
        ' One pass per document. i only feeds the progress line in the debug log.
        For Each pView_Row In pTab_1_View

            i = i + 1
            Form_Status_Dodaj_Opis_Debug(" pTab_1_View (pozycji do przerobienia: " & pTab_1_View.Count & ") bieżąca pozycja: " & i)
            ' The key is a CRC32 of "pR1_" plus the document id padded to seven digits, hashed as
            ' UTF-16 little endian. For example, id 42 hashes the text "pR1_0000042".
            v_KeyCRC = JK_CRC32_Oddaj("pR1_" & Format(pView_Row.Item("Trn_TrnID"), "0000000"), _Encoding_Enum.Unicode_UCS_2_Little_Endian)
            ' The CRC key becomes the node's Name, which JK_Get_TreeNode_by_Key_FullPath and
            ' TV.Nodes.Find look up later.
            v_TreeNode = TV.Nodes.Add(v_KeyCRC, pView_Row.Item("Trn_NumerPelny"))

            ' The row view returned here replaces the one read from the query and is what the tag
            ' stores.
            pView_Row = Odczytaj_Status(pView_Row, v_KeyCRC)

            ' The _Top_* fields are copied into every child tag, so each element, component or
            ' attribute row written to the printout carries its document's id, number and date.
            v_TreeNode.Tag = New NodeTag With {._Key_CRC = v_KeyCRC,
                                                        ._Symbol = "pR1",
                                    ._DataRowView = pView_Row,
                                                        ._Towar = True,
                                                        ._Prosty = False,
                                                        ._Dostepne_Ilosc = 0,
                                                        ._Top_TrnID = pView_Row.Item("Trn_TrnID"),
                                                        ._Top_Text = pView_Row.Item("Trn_NumerPelny"),
                                                        ._Top_Data = pView_Row.Item("v_DataDok")
                                                        }
            ' Keeps the window responsive during a long load; the panels were disabled above, so
            ' the user cannot start another action meanwhile.
            Application.DoEvents()
            Dodaj_Atrybut_1(v_TreeNode, pView_Row.Row)

            ' FindRows searches on pTab2_0_View's Sort key, so that view must be sorted on the
            ' element's document id column for this lookup to find the document's elements.
            V_Reci = pTab2_0_View.FindRows(pView_Row.Item("Trn_TrnID"))

            pCzas_wypelnienia = Now.Ticks
            pNode = New TreeNode

            pJ_Row = 0
            For Each v_Reci_Row In V_Reci
                pJ_Row = pJ_Row + 1
                Form_Status_Dodaj_Opis_Debug(" pTab_1_View (pTab_2) (pozycji do przerobienia: " & pTab_1_View.Count & ") bieżąca pozycja: " & pJ_Row)

                ' The parent node's name is part of the hashed text, so the same element id gives
                ' a different key under a different document. For example, the text is "<parent
                ' name>pR2_0000007" for element 7.
                v_KeyCRC = JK_CRC32_Oddaj(v_TreeNode.Name & "pR2_" & Format(v_Reci_Row.Item("v_TrEID"), "0000000"), _Encoding_Enum.Unicode_UCS_2_Little_Endian)
                ' The label prefix is T when v_TwrTyp is 1 (else U), then Z when v_TwrProdukt is 1
                ' (else P). Type 1 with product 0 gives "[TP] " followed by the article code.
                pNode = v_TreeNode.Nodes.Add(v_KeyCRC, "[" & IIf(v_Reci_Row.Item("v_TwrTyp") = 1, "T", "U") & IIf(v_Reci_Row.Item("v_TwrProdukt") = 1, "Z", "P") & "] " & v_Reci_Row.Item("v_TwrKod"))
                v_Reci_Row = Odczytaj_Status(v_Reci_Row, v_KeyCRC)

                ' _Dostepne_Ilosc is available minus required, for example 5 - 8 = -3. _Prosty is
                ' True for non-product elements, and Filtruj_DGV hides those rows.
                pNode.Tag = New NodeTag With {._Key_CRC = v_KeyCRC,
                                              ._Symbol = "pR2",
                                              ._DataRowView = v_Reci_Row,
                                              ._Towar = v_Reci_Row.Item("v_TwrTyp") = 1,
                                              ._Prosty = v_Reci_Row.Item("v_TwrProdukt") = 0,
                                              ._Dostepne_Ilosc = v_Reci_Row.Item("v_Dostepne") - v_Reci_Row.Item("v_Wymagane"),
                                              ._Top_TrnID = v_TreeNode.Tag._Top_TrnID,
                                              ._Top_Text = v_TreeNode.Tag._Top_Text,
                                              ._Top_Data = v_TreeNode.Tag._Top_Data
                                              }

                Dodaj_Atrybut_2(pNode, v_TreeNode, v_Reci_Row.Row)

                ' Only product elements are expanded into their components, using the article id,
                ' the required quantity and the element id.
                If v_Reci_Row.Item("v_TwrProdukt") = 1 Then
                    Form_Status_Dodaj_Opis_Debug("         DodajTree (v_TwrProdukt = 1 ; v_TwrID = " & v_Reci_Row.Item("v_TwrID") & ", v_Wymagane = " & v_Reci_Row.Item("v_Wymagane") & ", v_TrEID = " & v_Reci_Row.Item("v_TrEID") & ")")
                    DodajTree(pNode,
                              v_Reci_Row.Item("v_TwrID"),
                              v_Reci_Row.Item("v_Wymagane"),
                              v_Reci_Row.Item("v_TrEID")
                              )
                Else
                    oo()
                End If

            Next

        Next

        Form_Status_Dodaj_Opis_Debug("#SRedukuj_Pamiec...")
        JK_Redukuj_Pamiec()
        Form_Status_Dodaj_Opis_Debug("#SRedukuj_Pamiec.")

        Form_Status_Dodaj_Opis_Debug(" JK_Redukuj_Pamiec :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim)
        Form_Status_Dodaj_Opis_Debug("#S wypełnianie tv dgv:" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim)

        pCzas_wypelnienia = Now.Ticks
        ' Each top node is flagged in this pass, after the whole tree exists, since removal below
        ' reads the flag from ImageIndex.
        For Each Node_0 As TreeNode In TV.Nodes
            Ustawienie_Flagi(Node_0)

            pNodeTag = CType(Node_0.Tag, NodeTag)

            ' Position 8 in the select list above is Trn_TrnID. When that value is empty, the
            ' document id is written into the status table, but only where the id there is still
            ' null or -1, so an id already stored is never overwritten.
            If pNodeTag._DataRowView.Row.ItemArray(8).ToString <> "" Then
                oo()
            Else
                Tabela_WykonajPolecenie("update dbo.JK_DRADETRO_Kompletacja " &
                                                          "set JK_DRADETRO_Kompletacja_TrnId = " & pNodeTag._Top_TrnID & " " &
                                                          "where JK_DRADETRO_Kompletacja_KEY_Int = " & Node_0.Name &
                                                          " and (JK_DRADETRO_Kompletacja_TrnId is null or JK_DRADETRO_Kompletacja_TrnId = -1) ")
            End If
        Next
        Form_Status_Dodaj_Opis_Debug(" Ustawienie_Flagi:" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim)
        pCzas_wypelnienia = Now.Ticks

        If Form1.CheckBox_PokazBezDostepnychSkladnikow.Checked = False Then
            ' Redraw is off while rows are removed, so the grid does not repaint after each
            ' removal.
            SendMessage(DGV.Handle, WM_SETREDRAW, False, 0)
            ' The loop runs backwards so that removing a node does not shift the indices of nodes
            ' still to be visited. Grid rows are removed before the node, while it can still be
            ' walked.
            For t_Node As Integer = TV.Nodes.Count - 1 To 0 Step -1
                If Form1.CheckBox_PokazBezDostepnychSkladnikow.Checked = False And TV.Nodes.Item(t_Node).ImageIndex = Flaga.CZERWONA_2 Then
                    RemoweRows(TV.Nodes.Item(t_Node))
                    TV.Nodes.Remove(TV.Nodes.Item(t_Node))
                End If
            Next
            SendMessage(DGV.Handle, WM_SETREDRAW, True, 0)
            DGV.Refresh()
            Form_Status_Dodaj_Opis_Debug(" kasowanie zbędnych :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim)
            pCzas_wypelnienia = Now.Ticks
        End If

        ' Commits any pending cell edit before the cells are rebuilt below.
        DGV.EndEdit()

        Form_Status_Dodaj_Opis_Debug(" sortowanie :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim)
        pCzas_wypelnienia = Now.Ticks

        TV.EndUpdate()
        DataList = New ArrayList
        For j = 0 To DGV.RowCount - 1
            For Each pDGV_Col In DGV.Columns
                ' Each combo column cell is replaced by a new combo cell with a per-row list. The
                ' list starts with " ", then holds the statuses for the row type; an unknown row
                ' type gets only the blank entry. The cell keeps the value it had.
                If pDGV_Col.CellType.Name = "DataGridViewComboBoxCell" Then
                    pStatus = DGV.Rows.Item(j).Cells.Item(pDGV_Col.Index).Value
                    DataList = New ArrayList
                    DataList.Add(" ")
                    pTreeStatus = DGV.Rows(j).Cells(TV_Col_Tree_Index).Tag
                    Select Case pTreeStatus.Row_Typ

                        Case "pR1"
                            DataList.AddRange(pStatusy_pR1)
                        Case "pR2", "pR3"
                            DataList.AddRange(pStatusy_pR2_3)
                        Case "pR1_AtrTwr", "pR2_AtrPoz", "pR2_AtrTwr", "pR3_AtrTwr"
                            DataList.AddRange(pStatusy_pR_Atr)
                        Case Else
                            oo()
                    End Select
                    pComboBoxCell = New DataGridViewComboBoxCell
                    pComboBoxCell.DataSource = DataList
                    pComboBoxCell.Value = pStatus
                    pComboBoxCell.FlatStyle = FlatStyle.Flat
                    pComboBoxCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                    ' The drop-down is twice the column width, so long status names fit.
                    pComboBoxCell.DropDownWidth = DGV.Columns(pDGV_Col.Index).Width * 2
                    DGV.Rows.Item(j).Cells.Item(pDGV_Col.Index) = pComboBoxCell
                    ' Mono inserts the new cell instead of replacing the old one, which is then the next cell.
                    If DGV.Rows.Item(j).Cells.Count > DGV.Columns.Count Then CType(DGV.Rows.Item(j).Cells, IList).RemoveAt(pDGV_Col.Index + 1)
                End If
            Next
            ' Row indices are recorded only after the red documents were removed, because removal
            ' shifts the rows. The printout code reads DGV.Rows(_DGV_RowIndex) and needs these
            ' current values.
            pNode_0 = JK_Get_TreeNode_by_Key_FullPath(DGV.Rows(j).Cells(TV_Col_Key_Index).Value)

            pNodeTag_0 = CType(pNode_0.Tag, NodeTag)
            pNodeTag_0._DGV_RowIndex = DGV.Rows(j).Index
            ' Writing the tag back keeps the new index even when NodeTag is a value type, where
            ' CType yields a copy.
            pNode_0.Tag = pNodeTag_0
        Next


        Form_Status_Dodaj_Opis_Debug(" ustawianie list combo, DGV.Rows(i).Index :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim)
        pCzas_wypelnienia = Now.Ticks
        Form1.TS_ProgressBar.Visible = False

        pCzas_wypelnienia = Now.Ticks
        Form_Status_Dodaj_Opis_Debug("#SRedukuj_Pamiec...")
        JK_Redukuj_Pamiec()
        Form_Status_Dodaj_Opis_Debug("#SRedukuj_Pamiec.")
        Form_Status_Dodaj_Opis_Debug(" JK_Redukuj_Pamiec :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim)

        ' Ends the locked state: rows are resized, redraw is restored, the controls are enabled
        ' and focus is set.
        Odswiezanie_On_Off(False)

        pCzas_wypelnienia = Now.Ticks
        ' Binding DataGridView1 happens after the main grid is shown again, and its time is logged
        ' separately.
        DataGridView1.DataSource = DGV_DataBaseView
        Form_Status_Dodaj_Opis_Debug("#Z DataGridView1.DataSource :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim)

        ' Logs the total time for the whole rebuild, measured from the method's start.
        Form_Status_Dodaj_Opis_Debug("#N Wypelnij_Kompletacje :" & Format(Now.Ticks - pCzas_całkowity, "### ### ### ### ##0").Trim)

        Form1.TSL_Status.Text = "koniec wypełniania danych."

    End Sub

End Class
