' Loads the SQL tables behind the tree grid into member DataTables, and pairs each with a DataView
' sorted on the column used to find its rows. The document, line and item attribute tables are
' read only when their display flags are set, and each is filtered by an ID list taken from
' Module2 settings. The status, element and receipt tables are cached. Each is reloaded only when
' it was never loaded or when the newest modification timestamp in its table has moved past the
' stored one. Elements and receipts also reload when the level-one filter changed. Elapsed ticks
' for each step go to Form_Status_Dodaj_Opis_Debug, and at the end the grid view is reset to an
' empty copy of DGV_DataBase's schema.
Imports JK_Bibliotekax_4

Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl

    Private Sub Wypelnij_Kompletacje_SQL_Select(ByRef pCzas_wypelnienia As Long)
        Form1.TSL_Status.Visible = True
        Form1.TSL_Status.Text = "start odczytu SQL..."
        ' DoEvents lets the status label repaint before the blocking queries start.
        Application.DoEvents()

        If Pokazuj_Atrybuty_Dokumentu = True Then
            ' pCzas_wypelnienia is ByRef, so the caller gets the tick count of the last measured
            ' step. One tick is 100 ns, so 10 000 000 ticks are one second.
            pCzas_wypelnienia = Now.Ticks
            Dim Rejestr_Pokazuj_atrybuty_dokumentu As String = Module2.Rejestr_Pokazuj_atrybuty_dokumentu
            ' The four placeholder columns give attribute rows the same v_ columns that the status
            ' table supplies. When the setting is blank, IIf yields an empty filter and all
            ' attributes are read. A setting of "3,7" becomes " Dea_DeaID in (3,7) ". Attributes
            ' with DeA_Format 4 are converted through CDN.AtrybutDateTimeValue.
            pTab_1_Atr = Tabela_Select("'' as v_StatusKody,  null as v_Wyprodukowano, '' as v_Uwagi, '' as v_Status, DAt_DAtId, DAt_TrNId, DAt_Kod as v_AtrKod, case when DeA_Format = 4 then [CDN].[AtrybutDateTimeValue](DAt_WartoscTxt) else DAt_WartoscTxt end as v_AtrWartosc, DeA_Nazwa", "CDN.DokAtrybuty INNER JOIN CDN.DefAtrybuty ON CDN.DokAtrybuty.DAt_DeAId = CDN.DefAtrybuty.DeA_DeAId", CType(IIf(Rejestr_Pokazuj_atrybuty_dokumentu.Trim <> "", " Dea_DeaID in (" & Rejestr_Pokazuj_atrybuty_dokumentu & ") ", ""), String), "DAt_TrNId", False, 0)
            pTab_1_Atr.TableName = "CDN.DokAtrybuty"

            pTab_1_Atr_View = New Data.DataView
            ' Between BeginInit and EndInit, the Sort is applied only after the Table is attached,
            ' so the index is built once over the loaded rows.
            pTab_1_Atr_View.BeginInit()
            pTab_1_Atr_View.Sort = "DAt_TrNId"
            pTab_1_Atr_View.Table = pTab_1_Atr
            pTab_1_Atr_View.EndInit()
            ' The format groups digits in threes with spaces, so 12345678 ticks (about 1.23 s)
            ' print as "12 345 678". Trim drops the spaces left by unused leading placeholders.
            Form_Status_Dodaj_Opis_Debug(" Pokazuj_Atrybuty_Dokumentu :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim, False, "", False)
            Application.DoEvents()
        End If
        If Pokazuj_Atrybuty_Pozycji = True Then
            pCzas_wypelnienia = Now.Ticks
            Dim Rejestr_Pokazuj_atrybuty_pozycji As String = Module2.Rejestr_Pokazuj_atrybuty_pozycji
            pTab_2_Atr = Tabela_Select("'' as v_StatusKody,  null as v_Wyprodukowano, '' as v_Uwagi, '' as v_Status, TrA_TrAId, TrA_TrEId, TrA_Kod as v_AtrKod, case when DeA_Format = 4 then [CDN].[AtrybutDateTimeValue](TrA_Wartosc) else TrA_Wartosc end as v_AtrWartosc, DeA_Nazwa", "CDN.DefAtrybuty INNER JOIN CDN.TraElemAtr ON CDN.DefAtrybuty.DeA_DeAId = CDN.TraElemAtr.TrA_DeAId", CType(IIf(Rejestr_Pokazuj_atrybuty_pozycji.Trim <> "", " Dea_DeaID in (" & Rejestr_Pokazuj_atrybuty_pozycji & ") ", ""), String), "TrA_TrEId", False, 0)
            pTab_2_Atr.TableName = "CDN.TraElemAtr"
            pTab_2_Atr_View = New Data.DataView
            pTab_2_Atr_View.BeginInit()
            ' Line attributes are keyed by TrA_TrEId, the element id, rather than by document id.
            pTab_2_Atr_View.Sort = "TrA_TrEId"
            pTab_2_Atr_View.Table = pTab_2_Atr
            pTab_2_Atr_View.EndInit()
            Form_Status_Dodaj_Opis_Debug(" Pokazuj_Atrybuty_Pozycji :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim, False, "", False)
            Application.DoEvents()
        End If
        If Pokazuj_Atrybuty_Towaru = True Then
            pCzas_wypelnienia = Now.Ticks
            Dim Rejestr_Pokazuj_atrybuty_towaru As String = Module2.Rejestr_Pokazuj_atrybuty_towaru
            ' The query orders rows by attribute code, while the view below indexes them by item
            ' id TwA_TwrId. Item attributes carry none of the v_ placeholder columns.
            pTab_3_Atr = Tabela_Select("TwA_TwrId, DeA_Kod as v_AtrKod , case when DeA_Format = 4 then [CDN].[AtrybutDateTimeValue](TwA_WartoscTxt) else TwA_WartoscTxt end as v_AtrWartosc, DeA_Nazwa", "CDN.DefAtrybuty INNER JOIN CDN.TwrAtrybuty ON CDN.DefAtrybuty.DeA_DeAId = CDN.TwrAtrybuty.TwA_DeAId", CType(IIf(Rejestr_Pokazuj_atrybuty_towaru.Trim <> "", " Dea_DeaID in (" & Rejestr_Pokazuj_atrybuty_towaru & ") ", ""), String), "v_AtrKod", False, 0)
            pTab_3_Atr.TableName = "CDN.TwrAtrybuty"
            pTab_3_Atr_View = New Data.DataView
            pTab_3_Atr_View.BeginInit()
            pTab_3_Atr_View.Sort = "TwA_TwrId"
            pTab_3_Atr_View.Table = pTab_3_Atr
            pTab_3_Atr_View.EndInit()
            Form_Status_Dodaj_Opis_Debug(" Pokazuj_Atrybuty_Towaru :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim, False, "", False)
            Application.DoEvents()
        End If
        pCzas_wypelnienia = Now.Ticks

        Dim pT_JK_DRADETRO_Kompletacja As Data.DataTable = Tabela_Select("isnull(max(JK_DRADETRO_Kompletacja_TS_Mod),cast('1800-01-01' as datetime))", "dbo.JK_DRADETRO_Kompletacja", "", "", False, 0)
        ' Reload the status table only on first use or when the newest JK_DRADETRO_Kompletacja_TS_Mod
        ' in the database is later than the last one seen. The max() query always returns one row,
        ' and the 1800-01-01 fallback keeps an empty table comparable.
        If IsNothing(pTab_Status) Or pT_JK_DRADETRO_Kompletacja_Time < pT_JK_DRADETRO_Kompletacja.Rows(0).Item(0) Then
            pT_JK_DRADETRO_Kompletacja_Time = pT_JK_DRADETRO_Kompletacja.Rows(0).Item(0)
            ' When the second picker's date is more than 30 days before the first's, the whole
            ' status table is read. For example, a 45-day span exceeds 30, while a 20-day span
            ' takes the other branch.
            If DateDiff(DateInterval.Day, Form1.DateTimePicker2.Value, Form1.DateTimePicker1.Value) > 30 Then
                pTab_Status = Tabela_Select(" JK_DRADETRO_Kompletacja_Status as v_Status, JK_DRADETRO_Kompletacja_Uwagi as v_Uwagi, JK_DRADETRO_Kompletacja_Wyprodukowano as v_Wyprodukowano, JK_DRADETRO_Kompletacja_StatusKody as v_StatusKody, JK_DRADETRO_Kompletacja_ID, JK_DRADETRO_Kompletacja_KEY_Int, JK_DRADETRO_Kompletacja_KEY, JK_DRADETRO_Kompletacja_TrnId, JK_DRADETRO_Kompletacja_TS_Zal", "dbo.JK_DRADETRO_Kompletacja", "", "JK_DRADETRO_Kompletacja_TS_Mod desc", False, 0)
            Else
                ' top(10000) together with TS_Mod desc keeps only the 10 000 most recently
                ' modified status rows.
                pTab_Status = Tabela_Select(" top(10000) JK_DRADETRO_Kompletacja_Status as v_Status, JK_DRADETRO_Kompletacja_Uwagi as v_Uwagi, JK_DRADETRO_Kompletacja_Wyprodukowano as v_Wyprodukowano, JK_DRADETRO_Kompletacja_StatusKody as v_StatusKody, JK_DRADETRO_Kompletacja_ID, JK_DRADETRO_Kompletacja_KEY_Int, JK_DRADETRO_Kompletacja_KEY, JK_DRADETRO_Kompletacja_TrnId, JK_DRADETRO_Kompletacja_TS_Zal", "dbo.JK_DRADETRO_Kompletacja", "", "JK_DRADETRO_Kompletacja_TS_Mod desc", False, 0)
            End If
            Form_Status_Dodaj_Opis_Debug(" JK_Kompletacja :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim, False, "", False)
            Application.DoEvents()
            pCzas_wypelnienia = Now.Ticks
            pTab_Status_View = New Data.DataView
            pTab_Status_View.BeginInit()
            pTab_Status.TableName = "dbo.JK_DRADETRO_Kompletacja"
            ' Status rows are located through the integer key JK_DRADETRO_Kompletacja_KEY_Int.
            pTab_Status_View.Sort = "JK_DRADETRO_Kompletacja_KEY_Int"
            pTab_Status_View.Table = pTab_Status
            pTab_Status_View.EndInit()
            Form_Status_Dodaj_Opis_Debug(" JK_DRADETRO_Kompletacja :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim, False, "", False)
            Application.DoEvents()
        End If

        oo()
        pCzas_wypelnienia = Now.Ticks

        Dim pTab_O As Data.DataTable = Tabela_Select("isnull(max(TS_Mod),cast('1800-01-01' as datetime))", "dbo.JK_Kompletacja_TElem", "", "", False, 0)
        ' _Filtr_Poziom1 is passed as the WHERE clause, so a changed filter forces a reload even
        ' when no row was modified.
        If IsNothing(pTab2_0) Or pTElem_Time < pTab_O.Rows(0).Item(0) Or _Filtr_Poziom1_Changed = True Then
            pTElem_Time = pTab_O.Rows(0).Item(0)
            ' A setting equal to "TAK", ignoring case and surrounding spaces, reads from
            ' JK_Kompletacja_TElem1 instead of JK_Kompletacja_TElem. Either way the table is named
            ' JK_Kompletacja_TElem below, so later code sees one name.
            If Module2.Rejestr_Pokazuj_RO_tylko_niezrealizowanie_oraz_w_trakcie_realizacji.ToString.Trim.ToUpper = "TAK" Then pTab2_0 = Tabela_Select("'' as v_StatusKody,  null as v_Wyprodukowano, '' as v_Uwagi, '' as v_Status , *", "dbo.JK_Kompletacja_TElem1", _Filtr_Poziom1, "", False, 0) Else pTab2_0 = Tabela_Select("'' as v_StatusKody,  null as v_Wyprodukowano, '' as v_Uwagi, '' as v_Status, *", "dbo.JK_Kompletacja_TElem", _Filtr_Poziom1, "", False, 0)
            pTab2_0.TableName = "dbo.JK_Kompletacja_TElem"

            pTab2_0_View = New Data.DataView
            pTab2_0_View.BeginInit()
            ' Element rows are indexed by Tre_TrnID, the document id.
            pTab2_0_View.Sort = "Tre_TrnID"
            pTab2_0_View.Table = pTab2_0
            pTab2_0_View.EndInit()
        End If

        oo()
        pCzas_wypelnienia = Now.Ticks

        ' Like the other max() checks, this returns exactly one row, with 1800-01-01 when the
        ' table is empty.
        Dim pTab_3 As Data.DataTable = Tabela_Select("top(1) isnull(max(PdR_TS_Mod),cast('1800-01-01' as datetime))", "dbo.JK_Kompletacja_Rec", "", "", False, 0)
        If IsNothing(pTab3_0) Or pRec_Time < pTab_3.Rows(0).Item(0) Or _Filtr_Poziom1_Changed = True Then
            pRec_Time = pTab_3.Rows(0).Item(0)
            ' Receipts are read without a filter, and each row gets the same placeholder columns
            ' as the element rows.
            pTab3_0 = Tabela_Select("'' as v_StatusKody,  null as v_Wyprodukowano, '' as v_Uwagi, '' as v_Status, *", "dbo.JK_Kompletacja_Rec", "", "", False, 0)
            pTab3_0.TableName = "dbo.JK_Kompletacja_Rec"

            pTab3_0_View = New Data.DataView
            pTab3_0_View.BeginInit()

            ' Receipt rows are indexed by item id Pdr_TwrId.
            pTab3_0_View.Sort = "Pdr_TwrId"
            pTab3_0_View.Table = pTab3_0
            pTab3_0_View.EndInit()

        End If
        ' The timer was reset just before the receipt check, so this figure covers only the
        ' receipt step; the element step has no separate log entry.
        Form_Status_Dodaj_Opis_Debug(" JK_Kompletacja_Rec :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim, False, "", False)
        Application.DoEvents()

        pCzas_wypelnienia = Now.Ticks
        Dim pDGV_DataBase As New Data.DataTable
        ' Clone copies columns and constraints but no rows. The new view therefore starts empty
        ' with DGV_DataBase's schema, and the table created on the previous line is discarded.
        pDGV_DataBase = DGV_DataBase.Clone
        DGV_DataBaseView = New Data.DataView(pDGV_DataBase)
        Form_Status_Dodaj_Opis_Debug(" pDGV_DataBase = DGV_DataBase.Clone :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim, False, "", False)

        pCzas_wypelnienia = Now.Ticks
        ' The "#S" entries bracket the memory reduction call in the debug log.
        Form_Status_Dodaj_Opis_Debug("#SRedukuj_Pamiec...", False, "", False)
        JK_Reduktor_Pamieci.JK_Redukuj_Pamiec()
        Form_Status_Dodaj_Opis_Debug("#SRedukuj_Pamiec.", False, "", False)
        Form_Status_Dodaj_Opis_Debug(" JK_Redukuj_Pamiec :" & Format(Now.Ticks - pCzas_wypelnienia, "### ### ### ### ##0").Trim, False, "", False)
        pCzas_wypelnienia = Now.Ticks
        ' This text marks the end of the SQL read for the user.
        Form1.TSL_Status.Text = "po odczycie SQL."
        Application.DoEvents()
    End Sub
End Class
