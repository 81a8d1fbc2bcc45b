Imports Program = JK_DRADETRO_Kompletacja

''' <summary>
''' Form3 (shown attributes), Form4 (acceptance of buffered documents) and the photo import, as the
''' main window opens them.
''' </summary>
Public Class TestyFormy

    Private Function Status() As String()
        ' Reads the first control of the status window as a list box. It drops the first ten
        ' characters of each line, so the assertions compare only the message text.
        Return CType(JK_Bibliotekax_4.Form_Status_Formatka.Controls(0), ListBox).Items.Cast(Of String).Select(Function(l) l.Substring(10)).ToArray
    End Function

    <Fact>
    Public Sub Form3_wybrane_atrybuty_pokazuje_drzewo()
        Try
            UI(Sub()
                   Otworz().Button_Atrybuty.PerformClick()
                   Dim _F As Program.Form3 = Application.OpenForms.OfType(Of Program.Form3).Single
                   ' The code is read from the third column (index 2) of each attribute grid.
                   Dim _Kody = Function(_DGV As DataGridView) _DGV.Rows.Cast(Of DataGridViewRow).Select(Function(w) CStr(w.Cells(2).Value)).ToArray
                   Assert.Equal({"UWAGI_DOK"}, _Kody(_F.DGV_AtrDok))
                   Assert.Equal({"KOLOR", "MATERIAL"}, _Kody(_F.DGV_AtrPoz))
                   ' Ticks: the line attribute KOLOR, and KOLOR as the only goods attribute.
                   Klik(_F.DGV_AtrPoz, _F.DGV_AtrPoz_Check.Index, 0)
                   Klik(_F.DGV_AtrTwr, _F.DGV_AtrTwr_Check.Index, 0)
                   ' The module's settings change as soon as a box is ticked, before Button_Zapisz
                   ' is pressed. No document attribute was ticked, so that setting stays empty.
                   Assert.Equal({"1", "1", ""}, {Program.Module2.Rejestr_Pokazuj_atrybuty_pozycji, Program.Module2.Rejestr_Pokazuj_atrybuty_towaru, Program.Module2.Rejestr_Pokazuj_atrybuty_dokumentu})
                   _F.Button_Zapisz.PerformClick()
                   Drzewo().Button_Odswiez.PerformClick()
                   ' After the refresh, Materiał is missing under the product, since only KOLOR
                   ' was ticked, and the document-level node is gone as well.
                   Assert.Equal({"Kolor", "[TP] SKL_A", "[TP] SKL_B"}, Wezel("[TZ] WYROB").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray)
                   Program.My.MyProject.Forms.Form1.Button_Atrybuty.PerformClick()
                   _F = Application.OpenForms.OfType(Of Program.Form3).Single
                   ' Reopening Form3 reads the saved settings back: KOLOR stays ticked and
                   ' MATERIAL does not.
                   Assert.Equal({True, False}, _F.DGV_AtrPoz.Rows.Cast(Of DataGridViewRow).Select(Function(w) CBool(w.Cells(_F.DGV_AtrPoz_Check.Index).Value)).ToArray)
                   _F.Close()
                   Zamknij()
               End Sub)
        Finally
            ' Runs even when an assertion fails, so the ticks saved here do not change the tree
            ' that other tests see.
            Ustawienia_Od_Nowa()
        End Try
    End Sub

    <Fact>
    Public Sub Form4_dokumenty_w_buforze_ilosci_i_wersja_demo()
        ' Three documents are inserted. Documents 6 and 7 are in the buffer (Bufor = 1); document
        ' 8 is not, and is never listed.
        Sql("INSERT INTO cdn.TraNag (TrN_TrNID, TrN_TypDokumentu, TrN_Rodzaj, TrN_Bufor, TrN_NumerPelny, TrN_DataDok) VALUES
               (6, 317, 317000, 1, 'PWP/1/2026', localtimestamp - interval '1 day'), (7, 317, 317000, 1, 'PWP/2/2026', localtimestamp - interval '2 day'), (8, 317, 317000, 0, 'PWP/3/2026', localtimestamp);
             INSERT INTO cdn.TraElem (TrE_TrEID, TrE_TrNId, TrE_TwrId, TrE_TwrKod, TrE_TwrNazwa, TrE_TwrEAN, TrE_Ilosc) VALUES
               (61, 6, 11, 'SKL_A', 'Składnik A', '5900000000011', 5), (62, 6, 12, 'SKL_B', 'Składnik B', '5900000000012', 2), (71, 7, 11, 'SKL_A', 'Składnik A', '5900000000011', 1)")
        Try
            UI(Sub()
                   Otworz().Button_Akceptacja.PerformClick()
                   Dim _F As Program.Form4 = Application.OpenForms.OfType(Of Program.Form4).Single
                   ' Closing Form4 ends the program: it is kept open, apart from the main window.
                   _F.Owner = Nothing
                   Dim _Dok = Function() _F.DGV_Dok.Rows.Cast(Of DataGridViewRow).Select(Function(w) CStr(w.Cells("Trn_NumerPelny").Value)).ToArray
                   ' The older buffered document comes first: PWP/2 is two days old and PWP/1 one
                   ' day old.
                   Assert.Equal({"PWP/2/2026", "PWP/1/2026"}, _Dok())
                   _F.DGV_Dok.CurrentCell = _F.DGV_Dok.Rows(1).Cells("Trn_NumerPelny")
                   ' Selecting PWP/1 (row 1) loads its two lines into the lines grid.
                   Assert.Equal({"SKL_A", "SKL_B"}, _F.DGV_Poz.Rows.Cast(Of DataGridViewRow).Select(Function(w) CStr(w.Cells("TrE_TwrKod").Value)).ToArray)

                   ' Edits the quantity of the first line through the editing control, the way
                   ' typed input arrives, so the form's validation runs on it.
                   Dim _Wpisz = Sub(_Tekst As String)
                                    _F.DGV_Poz.CurrentCell = _F.DGV_Poz.Rows(0).Cells("Tre_Ilosc")
                                    _F.DGV_Poz.BeginEdit(True)
                                    _F.DGV_Poz.EditingControl.Text = _Tekst
                                    _F.DGV_Poz.EndEdit()
                                End Sub
                   ' The same value again is no change: moving on asks nothing.
                   _Wpisz("5")
                   _F.DGV_Dok.CurrentCell = _F.DGV_Dok.Rows(0).Cells("Trn_NumerPelny")
                   ' Moving to PWP/2 shows its single line, and no prompt was needed because the
                   ' value did not change.
                   Assert.Equal({"SKL_A"}, _F.DGV_Poz.Rows.Cast(Of DataGridViewRow).Select(Function(w) CStr(w.Cells("TrE_TwrKod").Value)).ToArray)
                   ' Quantities are held to 1..9999999.
                   _Wpisz("0")
                   Assert.Equal(1D, CDec(_F.DGV_Poz.Rows(0).Cells("Tre_Ilosc").Value))
                   _Wpisz("123456789")
                   ' Worked example: 0 is raised to the lower bound 1, and 123456789 is cut to the
                   ' upper bound 9999999.
                   Assert.Equal(9999999D, CDec(_F.DGV_Poz.Rows(0).Cells("Tre_Ilosc").Value))
                   ' A change asks to save when moving on; the demo version saves nothing.
                   Odpowiedz_Komunikat(1)
                   _F.DGV_Dok.CurrentCell = _F.DGV_Dok.Rows(1).Cells("Trn_NumerPelny")
                   Assert.Equal({"Rozpoczynam zapis zmian PWP/RWS", "Wresja DEMO nie zapisuje dokumentów!"}, Status.Skip(Status.Length - 2).ToArray)
                   ' Element 71 is the line of PWP/2 that was just edited to 9999999. The database
                   ' still holds 1, so the demo path wrote nothing.
                   Assert.Equal(1D, CDec(Wartosc("SELECT TrE_Ilosc FROM cdn.TraElem WHERE TrE_TrEID = 71")))
                   ' A click ticks a document, a second one unticks it; accepting the ticked one stops at the licence check too.
                   Dim _Tick As DataGridViewCell = _F.DGV_Dok.Rows(1).Cells("Column_CheckBox")
                   Klik(_F.DGV_Dok, _Tick.ColumnIndex, 1)
                   ' EditedFormattedValue is read so the tick counts before the cell edit is
                   ' committed.
                   Assert.True(_Tick.EditedFormattedValue)
                   Klik(_F.DGV_Dok, _Tick.ColumnIndex, 1)
                   Assert.False(_Tick.EditedFormattedValue)
                   Klik(_F.DGV_Dok, _Tick.ColumnIndex, 1)
                   _F.Button_Kompletuj.PerformClick()
                   Assert.Equal({"Rozpoczynam akceptowanie PWP/RWS", "Wresja DEMO nie akceptowanie dokumentów!"}, Status.Skip(Status.Length - 2).ToArray)
                   ' Both buffered documents are still in the buffer after the attempted
                   ' acceptance.
                   Assert.Equal(2L, Wartosc("SELECT count(*) FROM cdn.TraNag WHERE TrN_Bufor = 1"))
                   ' The form is hidden, not closed, for the same reason its owner was cleared
                   ' above.
                   _F.Hide()
                   Zamknij()
               End Sub)
        Finally
            ' Removes all three inserted documents and their lines, even when an assertion fails.
            Sql("DELETE FROM cdn.TraElem WHERE TrE_TrNId IN (6, 7); DELETE FROM cdn.TraNag WHERE TrN_TrNID IN (6, 7, 8)")
        End Try
    End Sub

    <Fact>
    Public Sub Import_zdjec_zatrzymuje_sie_na_licencji()
        Try
            UI(Sub()
                   JK_Bibliotekax_4.Rejestr_Zapisz("Czy na tym stanowisku importować zdjęcia <Tak/Nie>", "Tak")
                   Dim _Form1 As Program.Form1 = Otworz()
                   ' Form1 creates the import with the control's photo menu; the licence leaves it off although the setting says yes.
                   Dim _Import As Program.JK_Get_Foto_from_mySQL_http = GetType(Program.Form1).GetField("Pobieranie_Zdjec", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(_Form1)
                   Assert.False(_Import.Czy_Pobieranie_Aktywne)
                   Assert.DoesNotContain(_Form1.SS_Dolny.Items.Cast(Of ToolStripItem), Function(p) p.Text.StartsWith("Pobieranie zdjęć"))
                   Drzewo().TSMI_Zdjecia_PobierzTeraz.PerformClick()
                   Drzewo().TSMI_Zdjecia_UruchomPobieranie.PerformClick()
                   ' Neither menu command, "download now" nor "start download", adds a photo
                   ' progress item to the status bar while the import is off.
                   Assert.DoesNotContain(_Form1.SS_Dolny.Items.Cast(Of ToolStripItem), Function(p) p.Text.StartsWith("Pobieranie zdjęć"))
                   Zamknij()
               End Sub)
        Finally
            ' Restores the photo setting, so other tests do not start with it set to yes.
            Ustawienia_Od_Nowa()
        End Try
    End Sub

End Class
