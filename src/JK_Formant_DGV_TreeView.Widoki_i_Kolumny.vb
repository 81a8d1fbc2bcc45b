' Rebuilds three SQL Server views and adds bound columns to the grid. Dodaj_View runs at most once
' per application version: a setting whose key contains My.Application.Info.Version gates it, and
' the same key is set to Tak after the last view is created, so later calls for that version do
' nothing. Each view is dropped if sys.objects already lists it, then created from SQL text built
' up in the string x, with the photo attribute id taken from _ID_Atr_FOTO. DGV_Dodaj_Kolumne adds
' one grid column, applies its stored visibility and copies its name, header and visibility into
' _Kolumny.
Imports JK_Bibliotekax_4.JK_Rejestry
Imports JK_Bibliotekax_4.Module_JK_Tabele

Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl

#Region "Zmienne"

#End Region


#Region "Routine"

    ''' <summary>
    ''' The views are built only when the setting "Aktualizacja view &lt;version&gt;" under
    ''' "Aktualizacje tabel" reads NIE after trimming and upper-casing, with "Nie" passed as the
    ''' default; any other value, such as Tak, skips the whole body.
    ''' </summary>
    Private Sub Dodaj_View()
        If Rejestr_OdczytajPath_DopiszJakNieMa("Aktualizacje tabel", "Aktualizacja view " & My.Application.Info.Version.ToString, "Nie").ToString.Trim.ToUpper = "NIE" Then
            Dim x As String = ""
            Dim Dt As DataTable

            ' The drop is sent only when sys.objects has a row for the view's object id; CREATE
            ' VIEW fails on a name that already exists, so the drop has to come first.
            Dt = Tabela_Select("*", "sys.objects", "object_id = OBJECT_ID(N'[dbo].[JK_Kompletacja_TElem]')  ", "", False, 0)
            If Dt.Rows.Count > 0 Then
                x = "IF OBJECT_ID(N'[dbo].[JK_Kompletacja_TElem]') IS NOT NULL"
                x += "  DROP VIEW [dbo].[JK_Kompletacja_TElem]; "
                Tabela_WykonajPolecenie(x, False, 0)
            End If

            ' The inner query xx2 joins document elements to their items and headers, xx1 groups
            ' it, and the outer select renames the columns to v_ aliases.
            x = "CREATE VIEW [dbo].[JK_Kompletacja_TElem] " + vbNewLine
            x += "AS " + vbNewLine
            x += " SELECT " + vbNewLine
            x += " TS_Mod, Twr_Typ AS v_TwrTyp, Twr_Produkt AS v_TwrProdukt, " + vbNewLine
            ' v_FOTO is the binary value of the first attribute row with definition id
            ' _ID_Atr_FOTO for the element's item, or NULL when there is none; the id is
            ' concatenated as text, so the view keeps the value it had when it was created.
            x += " (SELECT TOP (1) CDN.DaneBinarne.DAB_Wartosc FROM CDN.TwrAtrybuty INNER JOIN CDN.DaneBinarne ON CDN.TwrAtrybuty.TwA_DABID = CDN.DaneBinarne.DAB_DABID WHERE (CDN.TwrAtrybuty.TwA_TwrId = xx1.TrE_TwrId) AND (CDN.TwrAtrybuty.TwA_DeAId = " & _ID_Atr_FOTO & ")) AS v_FOTO,  " + vbNewLine
            ' v_IloscRec is the constant 0.0000, a numeric with four decimals, while v_Wymagane
            ' carries the summed TrE_IloscJM.
            x += " 0.0000 AS v_IloscRec, TrE_Jm AS v_JM, TrE_IloscJM AS v_Wymagane, TrE_TwrNumerKat AS v_NumerKat, Magazyn AS v_Magazyn,  " + vbNewLine
            x += " Dostepne AS v_Dostepne, TrE_TwrEAN AS v_EAN, TrE_TwrNazwa AS v_Nazwa, TrE_TwrKod AS v_TwrKod, Magazyn_ID as v_MagazynID, TrE_TrEID AS v_TrEID, TrE_TrNId, TrE_TwrId AS v_TwrID, DataDok, TrN_ZwroconoCalaIlosc, TrN_NumerObcy AS v_NrZamowienia, TrE_WartoscZakupu AS v_WartoscZakupu " + vbNewLine
            x += " FROM " + vbNewLine
            x += " (SELECT " + vbNewLine
            ' Grouping covers every descriptive column and TrE_TrEID too, so rows are merged only
            ' when the element id also matches; TS_Mod keeps the latest stamp, while quantities,
            ' availability and purchase value are summed.
            x += " " + vbTab + "TrN_ZwroconoCalaIlosc, TrN_NumerObcy, max(TS_Mod) as TS_Mod, SUM(TrE_Ilosc) AS TrE_Ilosc, TrE_Jm, SUM(TrE_IloscJM) AS TrE_IloscJM, MIN(TrE_TrEID) AS TrE_TrEID, TrE_TrNId, TrE_TwrId, Twr_Typ, Twr_Produkt, TrE_TwrKod, SUM(Dostepne) AS Dostepne, TrE_DataDok AS DataDok, TrE_TwrNazwa, TrE_TwrEAN, TrE_TwrNumerKat, SUM(TrE_WartoscZakupu) AS TrE_WartoscZakupu, Magazyn_ID, Magazyn " + vbNewLine
            x += " " + vbTab + "FROM " + vbNewLine
            x += " " + vbTab + vbTab + "(SELECT  " + vbNewLine
            x += " " + vbTab + vbTab + vbTab + "TrN_ZwroconoCalaIlosc, TrN_NumerObcy,  " + vbNewLine
            ' TS_Mod takes the later of the item's and the header's modification stamps, so a
            ' change to either raises it; on equal stamps the header's is used.
            x += " " + vbTab + vbTab + vbTab + "case when Twr_TS_Mod > TrN_TS_Mod then Twr_TS_Mod  else TrN_TS_Mod end as TS_Mod, TrE_MagId AS Magazyn_ID, " + vbNewLine
            ' Magazyn is the warehouse symbol looked up by the element's TrE_MagId.
            x += " " + vbTab + vbTab + vbTab + "(SELECT Mag_Symbol FROM CDN.Magazyny WHERE (Mag_MagId = TrE_MagId)) AS Magazyn, TrE_WartoscZakupu, TrE_TwrNumerKat, TrE_TwrEAN, TrE_DataDok, TrE_Ilosc, TrE_Jm, TrE_IloscJM, TrE_TrEID, TrE_TrNId,  " + vbNewLine
            ' Dostepne is what dbo.JK_DostepneMagTwr returns for that warehouse and item at
            ' GETDATE(), or 0 when it gives no row or NULL.
            x += " " + vbTab + vbTab + vbTab + "TrE_TwrId, Twr_Typ, Twr_Produkt, TrE_TwrKod, TrE_TwrNazwa, ISNULL( (SELECT Dostepne FROM dbo.JK_DostepneMagTwr(GETDATE(), TrE_MagId, TrE_TwrId) AS JK_DostepneMagTwr_1), 0) AS Dostepne FROM CDN.TraElem INNER JOIN CDN.Towary ON CDN.TraElem.TrE_TwrId = CDN.Towary.Twr_TwrId INNER JOIN CDN.TraNag ON CDN.TraElem.TrE_TrNId = CDN.TraNag.TrN_TrNID " + vbNewLine
            x += " WHERE (TrN_Bufor = 0) AND (TrN_TypDokumentu = 308) " + vbNewLine
            x += " " + vbTab + vbTab + ") AS xx2 " + vbNewLine
            x += " " + vbTab + "GROUP BY TrN_ZwroconoCalaIlosc, TrN_NumerObcy, TrE_Jm, TrE_TrNId, TrE_TrEID, TrE_TwrId, Twr_Typ, Twr_Produkt, Tre_TwrKod, TrE_TwrNazwa, TrE_DataDok, TrE_TwrEAN, TrE_TwrNumerKat, Magazyn_ID,  Magazyn " + vbNewLine
            x += " ) as xx1  " + vbNewLine

            ' The CREATE VIEW goes in its own call, apart from the drop, because CREATE VIEW must
            ' be the only statement in its batch.
            Tabela_WykonajPolecenie(x, False, 0)

            Dt = Tabela_Select("*", "sys.objects", "object_id = OBJECT_ID(N'[dbo].[JK_Kompletacja_TElem1]')  ", "", False, 0)
            If Dt.Rows.Count > 0 Then
                x = "IF OBJECT_ID(N'[dbo].[JK_Kompletacja_TElem1]') IS NOT NULL"
                x += "  DROP VIEW [dbo].[JK_Kompletacja_TElem1]; "
                Tabela_WykonajPolecenie(x, False, 0)
            End If

            ' JK_Kompletacja_TElem1 repeats the first view's text except for one extra header
            ' filter, so a column change to one has to be copied into the other by hand to keep
            ' both the same shape.
            x = "CREATE VIEW [dbo].[JK_Kompletacja_TElem1] " + vbNewLine
            x += "AS " + vbNewLine
            x += " SELECT " + vbNewLine
            x += " TS_Mod, Twr_Typ AS v_TwrTyp, Twr_Produkt AS v_TwrProdukt, " + vbNewLine
            x += " (SELECT TOP (1) CDN.DaneBinarne.DAB_Wartosc FROM CDN.TwrAtrybuty INNER JOIN CDN.DaneBinarne ON CDN.TwrAtrybuty.TwA_DABID = CDN.DaneBinarne.DAB_DABID WHERE (CDN.TwrAtrybuty.TwA_TwrId = xx1.TrE_TwrId) AND (CDN.TwrAtrybuty.TwA_DeAId = " & _ID_Atr_FOTO & ")) AS v_FOTO,  " + vbNewLine
            x += " 0.0000 AS v_IloscRec, TrE_Jm AS v_JM, TrE_IloscJM AS v_Wymagane, TrE_TwrNumerKat AS v_NumerKat, Magazyn AS v_Magazyn,  " + vbNewLine
            x += " Dostepne AS v_Dostepne, TrE_TwrEAN AS v_EAN, TrE_TwrNazwa AS v_Nazwa, TrE_TwrKod AS v_TwrKod, Magazyn_ID as v_MagazynID, TrE_TrEID AS v_TrEID, TrE_TrNId, TrE_TwrId AS v_TwrID, DataDok, TrN_ZwroconoCalaIlosc, TrN_NumerObcy AS v_NrZamowienia, TrE_WartoscZakupu AS v_WartoscZakupu " + vbNewLine
            x += " FROM " + vbNewLine
            x += " (SELECT " + vbNewLine
            x += " " + vbTab + "TrN_ZwroconoCalaIlosc, TrN_NumerObcy, max(TS_Mod) as TS_Mod, SUM(TrE_Ilosc) AS TrE_Ilosc, TrE_Jm, SUM(TrE_IloscJM) AS TrE_IloscJM, MIN(TrE_TrEID) AS TrE_TrEID, TrE_TrNId, TrE_TwrId, Twr_Typ, Twr_Produkt, TrE_TwrKod, SUM(Dostepne) AS Dostepne, TrE_DataDok AS DataDok, TrE_TwrNazwa, TrE_TwrEAN, TrE_TwrNumerKat, SUM(TrE_WartoscZakupu) AS TrE_WartoscZakupu, Magazyn_ID, Magazyn " + vbNewLine
            x += " " + vbTab + "FROM " + vbNewLine
            x += " " + vbTab + vbTab + "(SELECT  " + vbNewLine
            x += " " + vbTab + vbTab + vbTab + "TrN_ZwroconoCalaIlosc, TrN_NumerObcy,  " + vbNewLine
            x += " " + vbTab + vbTab + vbTab + "case when Twr_TS_Mod > TrN_TS_Mod then Twr_TS_Mod  else TrN_TS_Mod end as TS_Mod, TrE_MagId AS Magazyn_ID, " + vbNewLine
            x += " " + vbTab + vbTab + vbTab + "(SELECT Mag_Symbol FROM CDN.Magazyny WHERE (Mag_MagId = TrE_MagId)) AS Magazyn, TrE_WartoscZakupu, TrE_TwrNumerKat, TrE_TwrEAN, TrE_DataDok, TrE_Ilosc, TrE_Jm, TrE_IloscJM, TrE_TrEID, TrE_TrNId,  " + vbNewLine
            x += " " + vbTab + vbTab + vbTab + "TrE_TwrId, Twr_Typ, Twr_Produkt, TrE_TwrKod, TrE_TwrNazwa, ISNULL( (SELECT Dostepne FROM dbo.JK_DostepneMagTwr(GETDATE(), TrE_MagId, TrE_TwrId) AS JK_DostepneMagTwr_1), 0) AS Dostepne FROM CDN.TraElem INNER JOIN CDN.Towary ON CDN.TraElem.TrE_TwrId = CDN.Towary.Twr_TwrId INNER JOIN CDN.TraNag ON CDN.TraElem.TrE_TrNId = CDN.TraNag.TrN_TrNID " + vbNewLine
            ' This added condition is the only difference from JK_Kompletacja_TElem: a header with
            ' TrN_ZwroconoCalaIlosc of 3 is left out, while 0, 1 and 2 pass.
            x += " WHERE (TrN_Bufor = 0) AND (TrN_TypDokumentu = 308) and (TraNag.TrN_ZwroconoCalaIlosc <= 2) " + vbNewLine
            x += " " + vbTab + vbTab + ") AS xx2 " + vbNewLine
            x += " " + vbTab + "GROUP BY TrN_ZwroconoCalaIlosc, TrN_NumerObcy, TrE_Jm, TrE_TrNId, TrE_TrEID, TrE_TwrId, Twr_Typ, Twr_Produkt, Tre_TwrKod, TrE_TwrNazwa, TrE_DataDok, TrE_TwrEAN, TrE_TwrNumerKat, Magazyn_ID,  Magazyn " + vbNewLine
            x += " ) as xx1  " + vbNewLine

            Tabela_WykonajPolecenie(x, False, 0)

            Dt = Tabela_Select("*", "sys.objects", "object_id = OBJECT_ID(N'[dbo].[JK_Kompletacja_Rec]')  ", "", False, 0)
            If Dt.Rows.Count > 0 Then
                x = "IF OBJECT_ID(N'[dbo].[JK_Kompletacja_Rec]') IS NOT NULL"
                x += "  DROP VIEW [dbo].[JK_Kompletacja_Rec]; "
                Tabela_WykonajPolecenie(x, False, 0)
            End If

            ' JK_Kompletacja_Rec lists the components of each product's default recipe. The plain
            ' Towary and TwrCeny joins describe the recipe's product, while Towary_1 and
            ' TwrCeny_1, exposed with the _E suffix, describe the component, and most v_ columns
            ' come from the component side.
            x = " CREATE VIEW [dbo].[JK_Kompletacja_Rec] " + vbNewLine
            x += " AS " + vbNewLine
            x += " SELECT  " + vbNewLine
            x += " PdR_TS_Mod, Twr_Typ, Twr_Produkt,  " + vbNewLine
            x += " DAB_Wartosc AS v_FOTO,  " + vbNewLine
            ' Here v_IloscRec and v_Wymagane are both the component quantity PdS_Ilosc, unlike the
            ' document views where v_IloscRec starts at zero.
            x += " PdS_Ilosc AS v_IloscRec, PdS_Jm AS v_JM, PdS_Ilosc AS v_Wymagane, Twr_NumerKat_E AS v_NumerKat,  " + vbNewLine
            x += " Magazyn AS v_Magazyn, Dostepne AS v_Dostepne, Twr_EAN_E AS v_EAN, Twr_Nazwa_E AS v_Nazwa, Twr_Kod_E AS v_TwrKod, Magazyn_ID as v_MagazynID, PdR_Domyslna, PdR_PdRId AS v_PdRId, Twr_Kod, Twr_Nazwa, PdS_PdSId,  " + vbNewLine
            x += " PdS_PdRId, PdS_TwrId AS v_TwrID, PdR_TwrId, Twr_Typ_E AS v_TwrTyp, Twr_Produkt_E AS v_TwrProdukt, Twr_EAN, Twr_NumerKat, TwC_TwCNumer, Expr1, TwC_Wartosc, TwC_Wartosc_E AS v_WartoscZakupu  " + vbNewLine
            x += " FROM (SELECT CDN.ProdReceptury.PdR_TS_Mod, CDN.ProdReceptury.PdR_Domyslna, CDN.ProdReceptury.PdR_PdRId, CDN.Towary.Twr_Typ, CDN.Towary.Twr_Produkt, CDN.Towary.Twr_Kod, CDN.Towary.Twr_Nazwa,  " + vbNewLine
            x += " CDN.ProdSkladniki.PdS_PdSId, CDN.ProdSkladniki.PdS_Jm, CDN.ProdSkladniki.PdS_PdRId, CDN.ProdSkladniki.PdS_Ilosc, CDN.ProdSkladniki.PdS_TwrId, CDN.ProdReceptury.PdR_TwrId,  " + vbNewLine
            x += " Towary_1.Twr_Typ AS Twr_Typ_E, Towary_1.Twr_Produkt AS Twr_Produkt_E, Towary_1.Twr_Kod AS Twr_Kod_E, Towary_1.Twr_Nazwa AS Twr_Nazwa_E,  " + vbNewLine
            ' Availability is read for the component's own warehouse PdS_MagId and item, and falls
            ' back to 0.
            x += " ISNULL ((SELECT Dostepne FROM dbo.JK_DostepneMagTwr(GETDATE(), CDN.ProdSkladniki.PdS_MagId, CDN.ProdSkladniki.PdS_TwrId) AS JK_DostepneMagTwr_1), 0) AS Dostepne,  " + vbNewLine
            x += " CDN.Towary.Twr_EAN, Towary_1.Twr_EAN AS Twr_EAN_E, CDN.Towary.Twr_NumerKat, Towary_1.Twr_NumerKat AS Twr_NumerKat_E, TwrCeny_1.TwC_TwCNumer, CDN.TwrCeny.TwC_TwCNumer AS Expr1, CDN.TwrCeny.TwC_Wartosc, TwrCeny_1.TwC_Wartosc AS TwC_Wartosc_E, CDN.ProdSkladniki.PdS_MagId AS Magazyn_ID,  " + vbNewLine
            x += " (SELECT Mag_Symbol FROM CDN.Magazyny WHERE (Mag_MagId = CDN.ProdSkladniki.PdS_MagId)) AS Magazyn , CDN.DaneBinarne.DAB_Wartosc " + vbNewLine
            ' The RIGHT OUTER JOIN keeps components that have no photo attribute. Those rows get a
            ' NULL v_FOTO; only the photo attribute is joined, so each component comes once.
            x += " FROM CDN.DaneBinarne LEFT OUTER JOIN CDN.TwrAtrybuty ON CDN.DaneBinarne.DAB_DABID = CDN.TwrAtrybuty.TwA_DABID RIGHT OUTER JOIN CDN.ProdSkladniki INNER JOIN CDN.ProdReceptury ON CDN.ProdSkladniki.PdS_PdRId = CDN.ProdReceptury.PdR_PdRId INNER JOIN CDN.Towary ON CDN.ProdReceptury.PdR_TwrId = CDN.Towary.Twr_TwrId INNER JOIN CDN.Towary AS Towary_1 ON CDN.ProdSkladniki.PdS_TwrId = Towary_1.Twr_TwrId INNER JOIN CDN.TwrCeny ON CDN.Towary.Twr_TwrId = CDN.TwrCeny.TwC_TwrID INNER JOIN CDN.TwrCeny AS TwrCeny_1 ON Towary_1.Twr_TwrId = TwrCeny_1.TwC_TwrID ON CDN.TwrAtrybuty.TwA_TwrId = CDN.ProdSkladniki.PdS_TwrId AND CDN.TwrAtrybuty.TwA_DeAId = " & _ID_Atr_FOTO & "  " + vbNewLine
            ' Only active products and components, default recipes and price rows numbered 1 on
            ' both sides are kept; because the price joins are inner, a product or component
            ' without a price row numbered 1 drops out.
            x += " WHERE (CDN.Towary.Twr_NieAktywny = 0) AND (Towary_1.Twr_NieAktywny = 0) AND (CDN.ProdReceptury.PdR_Domyslna = 1) AND (TwrCeny_1.TwC_TwCNumer = 1) AND (CDN.TwrCeny.TwC_TwCNumer = 1)) AS xx1   " + vbNewLine

            Tabela_WykonajPolecenie(x, False, 0)

            ' Storing Tak under the same key makes the check at the top skip the rebuild on later
            ' calls for this version.
            Rejestr_ZapiszPath("Aktualizacje tabel", "Aktualizacja view " & My.Application.Info.Version.ToString, "Tak", False)
        End If
    End Sub

    ''' <summary>
    ''' Adds one column to DGV, bound through DataPropertyName to _PropertyName, and records it in
    ''' _Kolumny; _Tag is stored on the column as given.
    ''' </summary>
    Public Sub DGV_Dodaj_Kolumne(_Name As String, _Header_Text As String, _PropertyName As String, _Alignment As DataGridViewContentAlignment, _Format As String, _ReadOnly As Boolean, _Tag As Object)
        ' Columns.Add returns the new column's index, which is used for every setting that
        ' follows.
        Dim x As Integer = DGV.Columns.Add(_Name, _Header_Text)
        DGV.Columns(x).DataPropertyName = _PropertyName
        DGV.Columns(x).DefaultCellStyle.Alignment = _Alignment
        DGV.Columns(x).DefaultCellStyle.Format = _Format
        DGV.Columns(x).ReadOnly = _ReadOnly
        ' With Programmatic sort mode a header click does not sort by itself; any sorting and sort
        ' glyph must be applied by code that handles the click.
        DGV.Columns(x).SortMode = DataGridViewColumnSortMode.Programmatic
        DGV.Columns(x).Tag = _Tag
        ' The column is shown only when the setting "<grid name>_<column name>_Visible" under
        ' "Ustawienia DGV" is exactly "1", with "1" as the default; for example, a grid named DGV
        ' with column v_Nazwa reads DGV_v_Nazwa_Visible, and a stored 0 hides it.
        DGV.Columns(x).Visible = CBool(IIf(Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(x).Name & "_Visible", "1").ToString = "1", True, False))


        ' The Kolumna entry copies header text, name and visibility from the column after it is
        ' configured, so it holds the stored visibility rather than a default.
        With _Kolumny
            Dim Kol As KolumnyClass.Kolumna = New KolumnyClass.Kolumna
            Kol.HeaderText = DGV.Columns(x).HeaderText
            Kol.Name = DGV.Columns(x).Name
            Kol.Visible = DGV.Columns(x).Visible
            .AddNew(Kol)
        End With
    End Sub

#End Region

End Class
