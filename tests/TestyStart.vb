Imports Program = JK_DRADETRO_Kompletacja

''' <summary>
''' The start fills the kitting tree; a refresh reads what changed. Then the rules the fill rests on.
''' </summary>
Public Class TestyStart

    Private Function Korzenie() As String()
        ' Texts of the top-level nodes only, one per order shown in the tree.
        Return Drzewo().TV.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray
    End Function

    Private Function Dzieci(ByVal _Tekst As String) As String()
        ' Direct children of the node found by its text. Deeper levels are not included.
        Return Wezel(_Tekst).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray
    End Function

    <Fact>
    Public Sub Start_tworzy_tabele_i_pokazuje_zamowienia_z_zakresu_dat()
        ' A status stored under order 2's key (CRC-32 of "pR1_0000002" in UCS-2) shows in its row.
        Dim _Klucz As Integer = JK_Bibliotekax_4.JK_CRC32_Oddaj("pR1_0000002", JK_Bibliotekax_4._Encoding_Enum.Unicode_UCS_2_Little_Endian)
        UI(Sub()
               ' The first open is what creates the tables checked below. The status row can only
               ' be inserted afterwards, and the second open reads it.
               Otworz()
               ' The key is stored both as text and as an integer, so both forms are passed from
               ' the same CRC value.
               Sql("INSERT INTO dbo.JK_DRADETRO_Kompletacja (JK_DRADETRO_Kompletacja_KEY, JK_DRADETRO_Kompletacja_KEY_Int, JK_DRADETRO_Kompletacja_Status) VALUES (@p0, @p1, 'Skompletowany')", CStr(_Klucz), _Klucz)
               Otworz()
           End Sub)
        For Each _Obiekt In {"jk_dradetro_kompletacja", "jk_dradetro_kompletacja_wydr", "jk_dradetro_kompletacja_prac", "jk_kompletacja_telem", "jk_kompletacja_telem1", "jk_kompletacja_rec"}
            ' to_regclass gives null for a missing table, so equality with the name proves each
            ' table exists in schema dbo.
            Assert.Equal(_Obiekt, Wartosc("SELECT to_regclass(@p0)::text", "dbo." & _Obiekt))
        Next
        UI(Sub()
               Assert.Equal({"RO/1/2026", "RO/2/2026", "RO/4/2026"}, Korzenie())
               Assert.Equal("Skompletowany", Wiersz("RO/2/2026").Cells("Column_Status").Value)
               ' The line needs 2 pieces: the recipe's 2 and 3 per piece become 4 and 6; B has 1 in stock.
               Assert.Equal(4D, CDec(Wiersz("SKL_A").Cells("Column_Wymagane").Value))
               Assert.Equal(6D, CDec(Wiersz("SKL_B").Cells("Column_Wymagane").Value))
               Assert.Equal(1D, CDec(Wiersz("SKL_B").Cells("Column_Dostepne").Value))
               ' The order takes the image of its short component (2), while the component in
               ' stock shows 0.
               Assert.Equal({2, 0, 2}, {Wezel("SKL_B").ImageIndex, Wezel("SKL_A").ImageIndex, Wezel("RO/1/2026").ImageIndex})
               Assert.Equal("pilne", Wiersz("Uwagi dokumentu").Cells("Column_Atrybut").Value)
               Assert.Equal({"Uwagi dokumentu", "[TZ] WYROB"}, Dzieci("RO/1/2026"))
               Assert.Equal({"Kolor", "Materiał", "[TP] SKL_A", "[TP] SKL_B"}, Dzieci("[TZ] WYROB"))
               Assert.Equal("czerwony", Wiersz("Kolor").Cells("Column_Atrybut").Value)
               Assert.Equal("bawełna", Wiersz("Materiał").Cells("Column_Atrybut").Value)

               ' Without "show without available components" the order with the short component goes.
               Program.My.MyProject.Forms.Form1.CheckBox_PokazBezDostepnychSkladnikow.Checked = False
               ' The order holding the short component SKL_B is the one that drops out.
               Assert.Equal({"RO/2/2026", "RO/4/2026"}, Korzenie())
               ' "Hide documents without lines to kit": only orders with goods whose attribute 5 is "Tak" stay.
               JK_Bibliotekax_4.Rejestr_Zapisz("ID atrybutu towaru do filtrowania dokumentów NIE posiadających pozycji z tym towarem", "5")
               Sql("INSERT INTO cdn.DefAtrybuty VALUES (5, 'KOMPLETACJA', 'Do kompletacji', 2, 1); INSERT INTO cdn.TwrAtrybuty (TwA_TwrId, TwA_DeAId, TwA_WartoscTxt) VALUES (13, 5, 'Tak'), (11, 5, 'Nie')")
               Program.My.MyProject.Forms.Form1.CheckBox_Ukryj_Dok_bez_poz_do_kompletacji.Checked = True
               ' Worked example: only goods 13 carries attribute 5 as Tak, and goods 11 reads Nie.
               ' Only the order with a line for goods 13 therefore stays.
               Assert.Equal({"RO/4/2026"}, Korzenie())
               Zamknij()
           End Sub)
        Ustawienia_Od_Nowa()
        ' Empties the status table and removes attribute 5 with its values, so later tests start
        ' without them.
        Sql("DELETE FROM dbo.JK_DRADETRO_Kompletacja; DELETE FROM cdn.TwrAtrybuty WHERE TwA_DeAId = 5; DELETE FROM cdn.DefAtrybuty WHERE DeA_DeAId = 5")
    End Sub

    <Fact>
    Public Sub Odswiez_czyta_zmiany_z_bazy()
        UI(Sub()
               Otworz()
               ' Adds a second line, for goods SKL_B, to order 2 behind the open tree. The refresh
               ' button must pick it up without reopening.
               Sql("INSERT INTO cdn.TraElem VALUES (22, 2, 12, 1, 'SKL_B', 'Składnik B', '5900000000012', 'KAT-12', localtimestamp - interval '2 day', 1, 1, 'szt', 20)")
               Drzewo().Button_Odswiez.PerformClick()
               Assert.Equal({"[TP] SKL_A", "[TP] SKL_B"}, Dzieci("RO/2/2026"))

               ' Another workstation sets a status: its stamp (the trigger) makes the menu's refresh read it.
               Dim _Klucz As Integer = Wiersz("RO/4/2026").Cells("Column_TreeView_Key_CRC").Value
               Sql("INSERT INTO dbo.JK_DRADETRO_Kompletacja (JK_DRADETRO_Kompletacja_KEY, JK_DRADETRO_Kompletacja_KEY_Int, JK_DRADETRO_Kompletacja_Status) VALUES (@p0, @p1, 'W kompletacji')", CStr(_Klucz), _Klucz)
               Drzewo().TSMI_Odswiez.PerformClick()
               Assert.Equal("W kompletacji", Wiersz("RO/4/2026").Cells("Column_Status").Value)
               ' Changing an existing status, not only inserting one, must also be picked up by
               ' the menu refresh.
               Sql("UPDATE dbo.JK_DRADETRO_Kompletacja SET JK_DRADETRO_Kompletacja_Status = 'Skompletowany' WHERE JK_DRADETRO_Kompletacja_KEY_Int = @p0", _Klucz)
               Drzewo().TSMI_Odswiez.PerformClick()
               Assert.Equal("Skompletowany", Wiersz("RO/4/2026").Cells("Column_Status").Value)
               ' Cleans up inside the UI block, before the main window is closed.
               Sql("DELETE FROM cdn.TraElem WHERE TrE_TrEID = 22; DELETE FROM dbo.JK_DRADETRO_Kompletacja")
               Zamknij()
           End Sub)
    End Sub

    <Fact>
    Public Sub Receptura_mnozy_ilosci_w_glab_a_flaga_zalezy_od_stanu_pozycji()
        ' Order 5: 3 pieces of goods 14 (5 in stock) whose recipe takes 2 of goods 10 (100 in stock),
        ' whose recipe takes 2 of A and 3 of B per piece (B short).
        Sql("INSERT INTO cdn.Towary (Twr_TwrId, Twr_Kod, Twr_Nazwa, Twr_Typ, Twr_Produkt) VALUES (14, 'KOMPLET', 'Komplet', 1, 1);
             INSERT INTO cdn.TwrCeny (TwC_TwrID, TwC_TwCNumer, TwC_Wartosc) VALUES (14, 1, 10);
             INSERT INTO cdn.TwrZasoby (TwZ_TwrId, TwZ_MagId, TwZ_Ilosc) VALUES (14, 1, 5);
             UPDATE cdn.TwrZasoby SET TwZ_Ilosc = 100 WHERE TwZ_TwrId = 10;
             INSERT INTO cdn.ProdReceptury (PdR_PdRId, PdR_TwrId) VALUES (102, 14);
             INSERT INTO cdn.ProdSkladniki VALUES (1003, 102, 10, 1, 2, 'szt');
             INSERT INTO cdn.TraNag (TrN_TrNID, TrN_TypDokumentu, TrN_NumerPelny, TrN_NumerString, TrN_NumerNr, TrN_DataDok, TrN_PodID, TrN_MagZrdId) VALUES (5, 308, 'RO/5/2026', 'RO', 5, localtimestamp, 1, 1);
             INSERT INTO cdn.TraElem (TrE_TrEID, TrE_TrNId, TrE_TwrId, TrE_MagId, TrE_TwrKod, TrE_DataDok, TrE_Ilosc, TrE_IloscJM) VALUES (51, 5, 14, 1, 'KOMPLET', localtimestamp, 3, 3)")
        Try
            UI(Sub()
                   Otworz()
                   ' Order 5 has one line, so its first child is the KOMPLET line node.
                   Dim _Komplet As TreeNode = Wezel("RO/5/2026").Nodes(0)
                   Dim _Wyrob As TreeNode = _Komplet.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "[TZ] WYROB")
                   ' Rows are matched by node name against the key column, not by text. "[TZ]
                   ' WYROB" also appears under order 1, so a lookup by text could hit the wrong
                   ' row.
                   Dim _Wiersz = Function(n As TreeNode) Drzewo().DGV.Rows.Cast(Of DataGridViewRow).First(Function(w) w.Cells("Column_TreeView_Key_CRC").Value.ToString = n.Name)
                   Assert.Equal(6D, CDec(_Wiersz(_Wyrob).Cells("Column_Wymagane").Value))
                   ' Worked example: 3 pieces × 2 give 6 of WYROB. Then 6 × 2 = 12 of SKL_A and 6
                   ' × 3 = 18 of SKL_B, so the quantities multiply at each level.
                   Assert.Equal({12D, 18D}, _Wyrob.Nodes.Cast(Of TreeNode).Where(Function(n) n.Text.StartsWith("[TP]")).Select(Function(n) CDec(_Wiersz(n).Cells("Column_Wymagane").Value)).ToArray)
                   ' The short component's parent is in stock (100 - 6 >= 0), so it and all above it are
                   ' green-red, not red: the order stays without "show without available components".
                   Assert.Equal({2, 4, 4, 4}, {_Wyrob.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "[TP] SKL_B").ImageIndex, _Wyrob.ImageIndex, _Komplet.ImageIndex, Wezel("RO/5/2026").ImageIndex})
                   Program.My.MyProject.Forms.Form1.CheckBox_PokazBezDostepnychSkladnikow.Checked = False
                   Assert.Contains("RO/5/2026", Korzenie())
                   Zamknij()
               End Sub)
        Finally
            ' Removes every row added for goods 14 and order 5, and sets goods 10's stock back to
            ' 0.
            Sql("DELETE FROM cdn.TraElem WHERE TrE_TrEID = 51; DELETE FROM cdn.TraNag WHERE TrN_TrNID = 5; DELETE FROM cdn.TwrZasoby WHERE TwZ_TwrId = 14; UPDATE cdn.TwrZasoby SET TwZ_Ilosc = 0 WHERE TwZ_TwrId = 10;
                 DELETE FROM cdn.ProdSkladniki WHERE PdS_PdSId = 1003; DELETE FROM cdn.ProdReceptury WHERE PdR_PdRId = 102; DELETE FROM cdn.TwrCeny WHERE TwC_TwrID = 14; DELETE FROM cdn.Towary WHERE Twr_TwrId = 14")
        End Try
    End Sub

End Class
