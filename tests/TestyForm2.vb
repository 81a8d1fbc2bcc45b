Imports Program = JK_DRADETRO_Kompletacja

''' <summary>
''' Form2 as the main window opens it, and the attribute-based recipes that use its maps.
''' </summary>
Public Class TestyForm2

    ''' <summary>
    ''' Single throws when no Form2 or more than one Form2 is open after the click, so a Form2 left
    ''' open by an earlier step fails the test here rather than being picked up by mistake.
    ''' </summary>
    Private Function Otworz_Form2() As Program.Form2
        Otworz().Button_Mapowanie.PerformClick()
        Return Application.OpenForms.OfType(Of Program.Form2).Single
    End Function

    ''' <summary>
    ''' Hidden rows are skipped, so the filter assertions below see only what the user sees.
    ''' Concatenating with an empty string makes a cell with no value read as an empty string.
    ''' </summary>
    Private Function Teksty(ByVal _DGV As DataGridView, ByVal _Kolumna As String) As String()
        Return _DGV.Rows.Cast(Of DataGridViewRow).Where(Function(w) w.Visible).Select(Function(w) CStr(w.Cells(_Kolumna).Value & "")).ToArray
    End Function

    ''' <summary>
    ''' Moves the current cell to the first row whose text in the given column equals the text
    ''' exactly. First throws when no row matches, so a value the grid does not offer fails the test
    ''' at the selection, not at a later assertion.
    ''' </summary>
    Private Sub Wybierz(ByVal _DGV As DataGridView, ByVal _Kolumna As String, ByVal _Tekst As String)
        _DGV.CurrentCell = _DGV.Rows.Cast(Of DataGridViewRow).First(Function(w) w.Cells(_Kolumna).Value & "" = _Tekst).Cells(_Kolumna)
    End Sub

    ''' <summary>
    ''' Rules are cut from a real attribute value with the two sliders. They are stored per
    ''' attribute, with duplicates kept, and written to the rules table when the tab changes and
    ''' when the form closes.
    ''' </summary>
    <Fact>
    Public Sub Reguly_oczyszczania_wartosci_atrybutu()
        ' The value holds an apostrophe, so one rule does too.
        Sql("INSERT INTO cdn.TraElemAtr VALUES (3, 21, 1, 'KOLOR', 'Kolor'' ZIELONY-X')")
        Try
            UI(Sub()
                   ' Only KOLOR and MATERIAL are named here, so a further attribute in the data
                   ' would not show. MATERIAL still does not appear below, because it has no
                   ' values.
                   JK_Bibliotekax_4.Rejestr_Zapisz("Lista atrybutów mapujących towar dla receptury (Atr1;Atr2;Atr3)", "KOLOR;MATERIAL")
                   Dim _F As Program.Form2 = Otworz_Form2()
                   ' Only listed attributes with values are offered.
                   Assert.Equal({"[KOLOR] Kolor"}, Teksty(_F.DGV_Atr, "DGV_Atr_KodNazwa"))
                   Wybierz(_F.DGV_Atr, "DGV_Atr_KodNazwa", "[KOLOR] Kolor")
                   ' Values are listed as stored, with no upper-casing, and include the existing
                   ' "czerwony" next to the inserted one.
                   Assert.Equal({"czerwony", "Kolor' ZIELONY-X"}, Teksty(_F.DGV_Atr_Wart, "DGV_Atr_Wart_Wartosc"))
                   Wybierz(_F.DGV_Atr_Wart, "DGV_Atr_Wart_Wartosc", "Kolor' ZIELONY-X")
                   ' The sliders cut 7 characters on the left and 2 on the right.
                   _F.TrackBar1.Value = 7
                   ' Worked example on the 16-character value: left 7 gives "Kolor' " (apostrophe
                   ' and space included), right 2 gives "-X", and the middle nine characters give
                   ' "ZIELONY".
                   _F.TrackBar2.Value = 2
                   Assert.Equal({"Kolor' ", "ZIELONY", "-X"}, {_F.TextBox_Lewy.Text, _F.TextBox_Center.Text, _F.TextBox_Prawy.Text})
                   _F.Button_Dodaj.PerformClick()
                   _F.Button_Dodaj.PerformClick()
                   ' Each press adds both outer pieces. The left piece loses its trailing space
                   ' ("Kolor' " becomes "Kolor'"), and the second press repeats both rows instead
                   ' of being refused.
                   Assert.Equal({"Kolor'", "-X", "Kolor'", "-X"}, Teksty(_F.DGV_Map, "DGV_Map_Mapowania"))
                   ' Remove takes every repeat of the selected rule.
                   Wybierz(_F.DGV_Map, "DGV_Map_Mapowania", "-X")
                   _F.Button_Usun.PerformClick()
                   Assert.Equal({"Kolor'", "Kolor'"}, Teksty(_F.DGV_Map, "DGV_Map_Mapowania"))
                   ' Switching to the second tab is what writes the grid. Both duplicate "Kolor'"
                   ' rows reach the table, hence a count of 2.
                   _F.TabControl1.SelectedIndex = 1
                   ' The SQL literal doubles the apostrophe, so it matches the stored text Kolor'.
                   Assert.Equal(2L, Wartosc("SELECT count(*) FROM dbo.JK_DRADETRO_Kompletacja_OczATR WHERE JK_DRADETRO_Kompletacja_OczATR_Wartosc = 'Kolor'''"))
                   ' Closing saves the rules changed since.
                   _F.TabControl1.SelectedIndex = 0
                   Wybierz(_F.DGV_Map, "DGV_Map_Mapowania", "Kolor'")
                   _F.Button_Usun.PerformClick()
                   _F.Close()
                   ' Removing "Kolor'" took both of its repeats, and Close saved that. The table
                   ' ends empty, with no rule left for any attribute.
                   Assert.Equal(0L, Wartosc("SELECT count(*) FROM dbo.JK_DRADETRO_Kompletacja_OczATR"))
                   Zamknij()
               End Sub)
        Finally
            ' Runs even when an assertion fails, so the inserted attribute row and the changed
            ' settings do not leak into the other tests.
            Ustawienia_Od_Nowa()
            Sql("DELETE FROM cdn.TraElemAtr WHERE TrA_TrAId = 3")
        End Try
    End Sub

    <Fact>
    Public Sub Mapowanie_wartosci_do_towarow()
        Sql("INSERT INTO cdn.TraElemAtr VALUES (3, 21, 1, 'KOLOR', 'Kolor: ZIELONY-X')")
        Try
            UI(Sub()
                   JK_Bibliotekax_4.Rejestr_Zapisz("Lista atrybutów mapujących towar dla receptury (Atr1;Atr2;Atr3)", "KOLOR")
                   Dim _F As Program.Form2 = Otworz_Form2()
                   ' The rules are inserted while Form2 is already open. The values grid still
                   ' strips them once the tab is opened, so they are read from the table at that
                   ' point.
                   Sql("INSERT INTO dbo.JK_DRADETRO_Kompletacja_OczATR (JK_DRADETRO_Kompletacja_OczATR_AtrID, JK_DRADETRO_Kompletacja_OczATR_Wartosc) VALUES (1, 'Kolor:'), (1, 'r:')")
                   _F.TabControl1.SelectedIndex = 1
                   Application.DoEvents()
                   ' The goods show as soon as the tab opens: each row holds code, EAN and catalogue number, three lines.
                   Assert.All(_F.DGV_Towary.Rows.Cast(Of DataGridViewRow), Sub(w) Assert.True(w.Height >= 3 * _F.DGV_Towary.Font.Height))
                   Wybierz(_F.DGV_Mapowanie_Atrybuty, "DGV_Mapowanie_Atrybuty_Atr", "[KOLOR] Kolor")
                   ' Cleaned values only are offered, until the uncleaned ones are asked for too. The longer rule goes
                   ' first: "r:" inside "Kolor:" is not taken out before it.
                   Assert.Equal({"ZIELONY-X"}, Teksty(_F.DGV_Mapowanie_AtrybutyWartosci, "DGV_Mapowanie_AtrybutyWartosci_Wart"))
                   _F.CheckBox_NieOczyszczone.Checked = True
                   ' With the unchecked values included, every value comes back upper-cased. The
                   ' test sorts the list because it does not rely on the grid's order.
                   Assert.Equal({"CZERWONY", "KOLOR: ZIELONY-X", "ZIELONY-X"}, Teksty(_F.DGV_Mapowanie_AtrybutyWartosci, "DGV_Mapowanie_AtrybutyWartosci_Wart").OrderBy(Function(t) t).ToArray)

                   ' Selects a value and a goods row by name, then maps them, so each call writes
                   ' at most one row.
                   Dim _Mapuj = Sub(_Wartosc As String, _Towar As String)
                                    Wybierz(_F.DGV_Mapowanie_AtrybutyWartosci, "DGV_Mapowanie_AtrybutyWartosci_Wart", _Wartosc)
                                    Wybierz(_F.DGV_Towary, "twr_nazwa", _Towar)
                                    _F.Button_Map_Mapuj.PerformClick()
                                End Sub
                   _Mapuj("CZERWONY", "Składnik A")
                   _Mapuj("CZERWONY", "Składnik A")
                   _Mapuj("ZIELONY-X", "Składnik B")
                   _Mapuj("ZIELONY-X", "Zestaw")
                   ' Four clicks give three rows: mapping CZERWONY to Składnik A a second time
                   ' adds nothing. One value may still map to several goods, as ZIELONY-X does.
                   Assert.Equal(3L, Wartosc("SELECT count(*) FROM dbo.JK_DRADETRO_Kompletacja_Map"))
                   Assert.Equal({"CZERWONY", "ZIELONY-X", "ZIELONY-X"}, Teksty(_F.DGV_Mapowania, "JK_DRADETRO_Kompletacja_Map_Wartosc"))
                   ' Both grids filter on what they show, and clear again.
                   _F.TextBox_Map_Filtruj.Text = "zielony"
                   _F.Button_Map_Filtruj.PerformClick()
                   ' The filter is given in lower case and still keeps both ZIELONY-X rows, so
                   ' matching ignores case. The clear button brings all three rows back.
                   Assert.Equal(2, Teksty(_F.DGV_Mapowania, "Twr_Kod").Length)
                   _F.Button_Map_FiltrujKasuj.PerformClick()
                   Assert.Equal(3, Teksty(_F.DGV_Mapowania, "Twr_Kod").Length)
                   _F.TextBox_Towary_Filtruj.Text = "KAT-13"
                   ' The goods filter applies on Enter, with no button, and matches the catalogue
                   ' number as well as the name.
                   Enter(_F.TextBox_Towary_Filtruj)
                   Assert.Equal({"Zestaw"}, Teksty(_F.DGV_Towary, "twr_nazwa"))
                   ' Delete the selected map, then the ticked ones.
                   Wybierz(_F.DGV_Mapowania, "Twr_Kod", "ZESTAW")
                   _F.Button_Map_Usun.PerformClick()
                   Assert.Equal({"SKL_A", "SKL_B"}, Teksty(_F.DGV_Mapowania, "Twr_Kod"))
                   ' The tick column is looked up by name, so the clicks still hit it if the
                   ' columns are reordered.
                   Dim _Tick = _F.DGV_Mapowania.Columns("Column_CheckBox").Index
                   For Each _Wiersz As DataGridViewRow In _F.DGV_Mapowania.Rows
                       Klik(_F.DGV_Mapowania, _Tick, _Wiersz.Index)
                   Next
                   ' Every remaining row was ticked, so deleting the ticked ones leaves no mapping
                   ' in the table.
                   _F.Button_Map_Usun_Checked.PerformClick()
                   Assert.Equal(0L, Wartosc("SELECT count(*) FROM dbo.JK_DRADETRO_Kompletacja_Map"))
                   _F.Close()
                   Zamknij()
               End Sub)
        Finally
            Ustawienia_Od_Nowa()
            ' Clears the rules written at the start, which this test does not remove itself.
            Sql("DELETE FROM cdn.TraElemAtr WHERE TrA_TrAId = 3; DELETE FROM dbo.JK_DRADETRO_Kompletacja_OczATR")
        End Try
    End Sub

    <Fact>
    Public Sub Receptura_oparta_o_atrybuty_bierze_zmapowane_skladniki()
        ' Both components of goods 10 are marked for attribute-based production (attribute 4 = Tak);
        ' the line's colour "czerwony" is mapped to A only.
        Sql("INSERT INTO cdn.DefAtrybuty VALUES (4, 'PRODUKCJA', 'Produkcja z atrybutów', 2, 1);
             INSERT INTO cdn.TwrAtrybuty (TwA_TwrId, TwA_DeAId, TwA_WartoscTxt) VALUES (11, 4, 'Tak'), (12, 4, 'Tak')")
        Try
            UI(Sub()
                   ' Both settings are needed: the switch itself, and the ID of the goods
                   ' attribute that must read Tak.
                   JK_Bibliotekax_4.Rejestr_Zapisz("Czy produkcja oparta o atrybuty <Tak/Nie>", "Tak")
                   JK_Bibliotekax_4.Rejestr_Zapisz("ID atrybutu towaru wskazującego, że towar podlega produkcji opartej o atrybuty (musi mieć wartość TAK)", "4")
                   ' Form2 is opened and closed once before the mapping row goes in. The tree is
                   ' then read by opening the main window again.
                   Otworz_Form2().Close()
                   Sql("INSERT INTO dbo.JK_DRADETRO_Kompletacja_Map (JK_DRADETRO_Kompletacja_Map_AtrID, JK_DRADETRO_Kompletacja_Map_Wartosc, JK_DRADETRO_Kompletacja_Map_TwrID) VALUES (1, 'CZERWONY', 11)")
                   Otworz()
                   ' Both components are marked Tak, but only A is mapped to the line's value
                   ' CZERWONY. B is therefore left out, while the line attributes Kolor and
                   ' Materiał still show.
                   Assert.Equal({"Kolor", "Materiał", "[TP] SKL_A"}, Wezel("[TZ] WYROB").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray)
                   Zamknij()
               End Sub)
        Finally
            Ustawienia_Od_Nowa()
            Sql("DELETE FROM cdn.TwrAtrybuty WHERE TwA_DeAId = 4; DELETE FROM cdn.DefAtrybuty WHERE DeA_DeAId = 4; DELETE FROM dbo.JK_DRADETRO_Kompletacja_Map")
        End Try
    End Sub

End Class
