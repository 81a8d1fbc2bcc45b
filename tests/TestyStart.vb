Imports Program = JK_DRADETRO_Kompletacja

''' <summary>
''' Job 1 and 2: the start fills the kitting tree; a refresh reads what changed.
''' </summary>
Public Class TestyStart

    <Fact>
    Public Sub Start_tworzy_tabele_i_pokazuje_zamowienia_z_zakresu_dat()
        ' A status stored under order 2's key (CRC-32 of "pR1_0000002" in UCS-2) shows in its row.
        Dim _Klucz As Integer = JK_Bibliotekax_4.JK_CRC32_Oddaj("pR1_0000002", JK_Bibliotekax_4._Encoding_Enum.Unicode_UCS_2_Little_Endian)
        UI(Sub()
               Otworz()
               Sql("INSERT INTO dbo.JK_DRADETRO_Kompletacja (JK_DRADETRO_Kompletacja_KEY, JK_DRADETRO_Kompletacja_KEY_Int, JK_DRADETRO_Kompletacja_Status) VALUES (@p0, @p1, 'Skompletowany')", CStr(_Klucz), _Klucz)
               Otworz()
           End Sub)
        For Each _Obiekt In {"dbo.jk_dradetro_kompletacja", "dbo.jk_dradetro_kompletacja_wydr", "dbo.jk_dradetro_kompletacja_prac", "dbo.jk_kompletacja_telem", "dbo.jk_kompletacja_telem1", "dbo.jk_kompletacja_rec"}
            Assert.NotNull(Wartosc("SELECT to_regclass(@p0)::text", _Obiekt))
        Next
        UI(Sub()
               Dim _Korzenie As String() = Drzewo().TV.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray
               Assert.Equal({"RO/1/2026", "RO/2/2026"}, _Korzenie)
               Assert.Equal("Skompletowany", Wiersz("RO/2/2026").Cells("Column_Status").Value)
               ' The line needs 2 pieces: the recipe's 2 and 3 per piece become 4 and 6; B has 1 in stock.
               Assert.Equal(4D, CDec(Wiersz("SKL_A").Cells("Column_Wymagane").Value))
               Assert.Equal(6D, CDec(Wiersz("SKL_B").Cells("Column_Wymagane").Value))
               Assert.Equal(1D, CDec(Wiersz("SKL_B").Cells("Column_Dostepne").Value))
               Assert.Equal(2, Wezel("SKL_B").ImageIndex)
               Assert.Equal(0, Wezel("SKL_A").ImageIndex)
               Assert.Equal(2, Wezel("RO/1/2026").ImageIndex)
               Assert.Equal("pilne", Wiersz("Uwagi dokumentu").Cells("Column_Atrybut").Value)
               Assert.Equal("czerwony", Wiersz("Kolor").Cells("Column_Atrybut").Value)
               Assert.Equal({"bawełna", "stal", "stal"}, Drzewo().DGV.Rows.Cast(Of DataGridViewRow).Select(Function(w) w.Cells("Column_Atrybut").Value & "").Where(Function(t) t = "bawełna" Or t = "stal").ToArray)

               ' Without "show without available components" the order with the short component goes.
               Program.My.MyProject.Forms.Form1.CheckBox_PokazBezDostepnychSkladnikow.Checked = False
               Assert.Equal({"RO/2/2026"}, Drzewo().TV.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray)
               Zamknij()
           End Sub)
    End Sub

End Class
