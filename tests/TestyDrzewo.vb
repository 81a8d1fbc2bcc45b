Imports Program = JK_DRADETRO_Kompletacja

''' <summary>
''' The actions of the kitting tree as Form1 hosts it.
''' </summary>
Public Class TestyDrzewo

    ''' <summary>
    ''' Makes a node's row the current one by putting the grid's current cell on its first cell.
    ''' Button_Expand and the double click below act on that row. Wiersz finds the row whose
    ''' Column_TreeView_Key_CRC value equals the node's Name, and throws if there is none.
    ''' </summary>
    Private Sub Wybierz(ByVal _Wezel As TreeNode)
        Drzewo().DGV.CurrentCell = Wiersz(_Wezel).Cells(0)
    End Sub

    ''' <summary>
    ''' Returns one Visible flag per node, in the order the nodes are given, so Assert.Equal can
    ''' compare it with a literal array. A node without a grid row makes Wiersz throw rather than
    ''' count as hidden.
    ''' </summary>
    Private Function Widoczne(ByVal ParamArray _Wezly() As TreeNode) As Boolean()
        Return _Wezly.Select(Function(n) Wiersz(n).Visible).ToArray
    End Function

    ''' <summary>
    ''' Reads one column of the kitting table for the row keyed by the node's Name as an integer.
    ''' The column name is concatenated into the SQL, so callers pass a fixed column name, while the
    ''' key goes in as parameter p0. When no row exists, ExecuteScalar returns Nothing.
    ''' </summary>
    Private Function Status_W_Bazie(ByVal _Kolumna As String, ByVal _Wezel As TreeNode) As Object
        Return Wartosc("SELECT " & _Kolumna & " FROM dbo.JK_DRADETRO_Kompletacja WHERE JK_DRADETRO_Kompletacja_KEY_Int = @p0", CInt(_Wezel.Name))
    End Function

    <Fact>
    Public Sub Rozwijanie_i_zwijanie()
        UI(Sub()
               Otworz()
               ' Wezel takes the first grid row whose tree text contains the given text, so "[TZ]
               ' WYROB" is the first such row in grid order.
               Dim _RO1 As TreeNode = Wezel("RO/1/2026"), _Wyrob As TreeNode = Wezel("[TZ] WYROB")
               ' Index 3 of WYROB's children and the first child of RO/4's line depend on the
               ' order the tree builds from dane.sql.
               Dim _SklB As TreeNode = _Wyrob.Nodes(3), _RO4 As TreeNode = Wezel("RO/4/2026"), _Zestaw As TreeNode = _RO4.Nodes(0)
               ' After loading, orders are shown and their children are hidden.
               Assert.Equal({True, False}, Widoczne(_RO1, _Wyrob))
               ' The expander sits after the 16-pixel icon.
               Klik(_RO1, 24)
               ' One expander click opens a single level: WYROB appears, but its own child SKL_B
               ' stays hidden.
               Assert.Equal({True, False}, Widoczne(_Wyrob, _SklB))
               Klik(_RO1, 24)
               ' A second click on the same spot closes the order again.
               Assert.Equal({False}, Widoczne(_Wyrob))
               Wybierz(_RO4)
               Drzewo().Button_Expand.PerformClick()
               ' Button_Expand opens the current row's whole subtree, since the line's grandchild
               ' is visible too.
               Assert.Equal({True, True}, Widoczne(_Zestaw, _Zestaw.Nodes(0)))
               Drzewo().TSMI_Colapse.PerformClick()
               Assert.Equal({False, False}, Widoczne(_Zestaw, _Zestaw.Nodes(0)))
               Drzewo().Button_ExpandAll.PerformClick()
               ' Expand all leaves no row hidden.
               Assert.True(Drzewo().DGV.Rows.Cast(Of DataGridViewRow).All(Function(w) w.Visible))
               Drzewo().TSMI_ColapseAll.PerformClick()
               ' Collapse all leaves only the three top-level orders visible, RO/1, RO/2 and RO/4.
               Assert.Equal(3, Drzewo().DGV.Rows.Cast(Of DataGridViewRow).Count(Function(w) w.Visible))
               Drzewo().TSMI_Rozwin1Poziom.PerformClick()
               ' One level shows the orders' children but not their grandchildren, for example
               ' WYROB is shown and SKL_B is not.
               Assert.Equal({True, False}, Widoczne(_Wyrob, _SklB))
               Drzewo().TSMI_ColapseAll.PerformClick()
               ' A double click in the tree column expands the row.
               Wybierz(_RO4)
               ' The event targets column 0 (the tree column) at x 30, with a click count of 2.
               ' The assertion then expects the same full subtree that Button_Expand opened.
               Zdarzenie(Drzewo().DGV, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(0, Wiersz(_RO4).Index, 30, 5, New MouseEventArgs(MouseButtons.Left, 2, 30, 0, 0)))
               Assert.Equal({True, True}, Widoczne(_Zestaw, _Zestaw.Nodes(0)))
               Zamknij()
           End Sub)
    End Sub

    <Fact>
    Public Sub Zaznaczanie()
        UI(Sub()
               Otworz()
               Dim _RO2 As TreeNode = Wezel("RO/2/2026"), _RO4 As TreeNode = Wezel("RO/4/2026"), _Zestaw As TreeNode = _RO4.Nodes(0)
               ' The tick box of an order follows its icon and expander (16 + 16 pixels).
               Klik(_RO4, 40)
               ' With deep ticking on, ticking the order also ticks its line, but the tick stops
               ' there and the line's first child stays unticked.
               Assert.Equal({True, True, False}, {_RO4.Checked, _Zestaw.Checked, _Zestaw.Nodes(0).Checked})
               ' Unticking the order clears the line again.
               Klik(_RO4, 40)
               Assert.Equal({False, False}, {_RO4.Checked, _Zestaw.Checked})
               Drzewo().CheckBox_ZaznaczajWglab.Checked = False
               ' With CheckBox_ZaznaczajWglab off, the tick reaches only the order itself.
               Klik(_RO4, 40)
               Assert.Equal({True, False}, {_RO4.Checked, _Zestaw.Checked})
               ' A red order has no tick box.
               Klik(Wezel("RO/1/2026"), 40)
               Assert.False(Wezel("RO/1/2026").Checked)
               ' Check all ticks the orders and RO/4's line even though deep ticking is still off,
               ' yet RO/2's first child stays unticked.
               Drzewo().Button_CheckAll.PerformClick()
               Assert.Equal({True, True, True, False}, {_RO2.Checked, _RO4.Checked, _Zestaw.Checked, _RO2.Nodes(0).Checked})
               ' Reverse flips each tick: RO/2 and the line go off, while RO/2's previously
               ' unticked child goes on.
               Drzewo().TSMI_Check_Reverse.PerformClick()
               Assert.Equal({False, False, True}, {_RO2.Checked, _Zestaw.Checked, _RO2.Nodes(0).Checked})
               Drzewo().Button_UnCheckAll.PerformClick()
               ' Each row is mapped back to its node by searching all levels for its key, and none
               ' may remain ticked.
               Assert.DoesNotContain(Drzewo().DGV.Rows.Cast(Of DataGridViewRow), Function(w) Drzewo().TV.Nodes.Find(w.Cells("Column_TreeView_Key_CRC").Value.ToString, True)(0).Checked)
               Zamknij()
           End Sub)
    End Sub

    <Fact>
    Public Sub Szukanie_po_kodzie_nazwie_EAN_i_numerze_katalogowym()
        UI(Sub()
               Otworz()
               Drzewo().Button_ExpandAll.PerformClick()
               ' Types the text, presses Enter in the search box and returns the tree text of the
               ' selected row. Single throws when zero rows or more than one row end up selected.
               Dim _Szukaj = Function(_Tekst As String) As String
                                 Drzewo().TextBox_Szukaj.Text = _Tekst
                                 Enter(Drzewo().TextBox_Szukaj)
                                 ' Only the match is selected, not the earlier ones too.
                                 Return Drzewo().DGV.SelectedRows.Cast(Of DataGridViewRow).Single.Cells("Column_TreeView").Value
                             End Function
               ' Case and Polish letters are matched against the name, so "wyrób z" finds WYROB;
               ' the next two lines match by catalog number and by EAN.
               Assert.Equal("[TZ] WYROB", _Szukaj("wyrób z"))
               Assert.Equal("[TP] SKL_B", _Szukaj("KAT-12"))
               Assert.Equal("[TZ] ZESTAW", _Szukaj("5900000000013"))
               ' The next search goes on from the found row.
               Drzewo().DGV.CurrentCell = Drzewo().DGV.Rows(0).Cells(0)
               Dim _Pierwszy As Integer = Wiersz(_Szukaj("skl_a")).Index
               Drzewo().Button_Szukaj.PerformClick()
               ' Button_Szukaj repeats the search from the found row, so the second SKL_A match
               ' lies below the first.
               Assert.True(Drzewo().DGV.SelectedRows(0).Index > _Pierwszy)
               ' Past the last match it asks whether to start again: yes finds the first one again.
               _Szukaj("Zestaw")
               ' The answer is registered before the click: the timer in Gdy_Otwarte polls every
               ' 50 ms and presses Button1 in the question window. With "Zestaw" matched once,
               ' this second search passes the last match and asks.
               Odpowiedz_Komunikat(1)
               Drzewo().Button_Szukaj.PerformClick()
               Assert.Equal("[TZ] ZESTAW", Drzewo().DGV.SelectedRows(0).Cells("Column_TreeView").Value)
               ' Button2 is pressed if the message window opens. The assertion is only that no row
               ' stays selected when the text matches nothing.
               Odpowiedz_Komunikat(2)
               Drzewo().TextBox_Szukaj.Text = "nie ma takiego"
               Drzewo().Button_Szukaj.PerformClick()
               Assert.Empty(Drzewo().DGV.SelectedRows)
               Zamknij()
           End Sub)
    End Sub

    <Fact>
    Public Sub Filtrowanie_i_kasowanie_filtra()
        UI(Sub()
               Otworz()
               ' Lists the tree text of the visible rows in grid order.
               Dim _Widoczne = Function() Drzewo().DGV.Rows.Cast(Of DataGridViewRow).Where(Function(w) w.Visible).Select(Function(w) w.Cells("Column_TreeView").Value.ToString).ToArray
               Drzewo().TextBox_Filtruj.Text = "zest"
               Drzewo().Button_Filtruj.PerformClick()
               ' "zest" leaves only the ZESTAW line visible, switches the tree into filter mode
               ' and disables Expand all.
               Assert.Equal({"[TZ] ZESTAW"}, _Widoczne())
               Assert.True(Drzewo()._czy_Tryb_Filtrowania)
               Assert.False(Drzewo().Button_ExpandAll.Enabled)
               ' An empty text matches every row: orders with RO, lines and components that are not simple with TZ.
               Drzewo().TextBox_Filtruj.Text = ""
               Drzewo().CheckBox_RO.Checked = True
               ' Enter in the filter box applies the filter the same way the button does.
               Enter(Drzewo().TextBox_Filtruj)
               Assert.Equal({"RO/1/2026", "[TZ] WYROB", "RO/2/2026", "RO/4/2026", "[TZ] ZESTAW"}, _Widoczne())
               Drzewo().CheckBox_TZ.Checked = False
               Drzewo().TextBox_Filtruj.Text = "klient1"
               Drzewo().Button_Filtruj.PerformClick()
               ' With TZ off, "klient1" keeps only the orders, which match by their customer.
               Assert.Equal({"RO/1/2026", "RO/2/2026", "RO/4/2026"}, _Widoczne())
               Drzewo().Button_FiltrujKasuj.PerformClick()
               Assert.Equal({"RO/1/2026", "RO/2/2026", "RO/4/2026"}, _Widoczne())
               ' Clearing the filter leaves the collapsed orders visible, turns filter mode off,
               ' enables Expand all again and empties the text.
               Assert.Equal({False, True, ""}, {Drzewo()._czy_Tryb_Filtrowania, Drzewo().Button_ExpandAll.Enabled, Drzewo().TextBox_Filtruj.Text})
               Zamknij()
           End Sub)
    End Sub

    <Fact>
    Public Sub Status_uwagi_i_wyprodukowano_zapisane_w_bazie()
        Dim _Klucz As Integer
        UI(Sub()
               Otworz()
               Dim _RO4 As TreeNode = Wezel("RO/4/2026")
               ' The node's Name holds the integer key of its row in the kitting table. _Klucz is
               ' declared outside the lambda and captured by it.
               _Klucz = CInt(_RO4.Name)
               ' Status chosen in the combo.
               Drzewo().DGV.CurrentCell = Wiersz(_RO4).Cells("Column_Status")
               Drzewo().DGV.BeginEdit(True)
               CType(Drzewo().DGV.EditingControl, ComboBox).SelectedItem = "W kompletacji"
               ' EndEdit commits the combo choice, and the database already holds it without a
               ' refresh.
               Drzewo().DGV.EndEdit()
               Assert.Equal("W kompletacji", Status_W_Bazie("JK_DRADETRO_Kompletacja_Status", _RO4))
               ' Remarks from a double click on Uwagi.
               Gdy_Otwarte("JK_Form_WprowadzMemo", Sub(f)
                                                       CType(f, JK_Bibliotekax_4.JK_Form_WprowadzMemo).TextBox.Text = "Zadzwonić do klienta"
                                                       f.DialogResult = DialogResult.OK
                                                   End Sub)
               Zdarzenie(Drzewo().DGV, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(Drzewo().DGV.Columns("Column_Uwagi").Index, Wiersz(_RO4).Index, 5, 5, New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)))
               Assert.Equal("Zadzwonić do klienta", Status_W_Bazie("JK_DRADETRO_Kompletacja_Uwagi", _RO4))
               ' Produced count: typed in, the +1 button, the barcode reader ("^key", "^key^attribute").
               Drzewo().DGV.CurrentCell = Wiersz(_RO4).Cells("Column_Wyprodukowano")
               Drzewo().DGV.BeginEdit(True)
               CType(Drzewo().DGV.EditingControl, NumericUpDown).Value = 3
               Drzewo().DGV.EndEdit()
               ' The NumericUpDown editor's value is saved when the edit ends.
               Assert.Equal(3D, CDec(Status_W_Bazie("JK_DRADETRO_Kompletacja_Wyprodukowano", _RO4)))
               Drzewo().Button_Wyprodukowano.PerformClick()
               ' The +1 button adds one to the current row: 3 becomes 4.
               Assert.Equal(4D, CDec(Status_W_Bazie("JK_DRADETRO_Kompletacja_Wyprodukowano", _RO4)))
               Drzewo().TextBox_Szukaj.Text = "^" & _RO4.Name
               Enter(Drzewo().TextBox_Szukaj)
               Drzewo().TextBox_Szukaj.Text = "^" & _RO4.Name & "^KOLOR"
               Enter(Drzewo().TextBox_Szukaj)
               ' Each scan, with or without an attribute part, adds one: 4 becomes 6.
               Assert.Equal(6D, CDec(Status_W_Bazie("JK_DRADETRO_Kompletacja_Wyprodukowano", _RO4)))
               ' All these saves updated one row for the key rather than adding new ones.
               Assert.Equal(1L, Wartosc("SELECT count(*) FROM dbo.JK_DRADETRO_Kompletacja WHERE JK_DRADETRO_Kompletacja_KEY_Int = @p0", _Klucz))

               ' After a refresh the status is shown again from the database.
               Drzewo().Button_Odswiez.PerformClick()
               Assert.Equal("W kompletacji", Wiersz(Wezel("RO/4/2026")).Cells("Column_Status").Value)
               Otworz()
               Dim _Wiersz As DataGridViewRow = Wiersz(Wezel("RO/4/2026"))
               ' Reopening reads all three values back. The produced count is formatted with "0",
               ' so 6 compares as "6".
               Assert.Equal({"W kompletacji", "Zadzwonić do klienta", "6"}, {_Wiersz.Cells("Column_Status").Value, _Wiersz.Cells("Column_Uwagi").Value, CDec(_Wiersz.Cells("Column_Wyprodukowano").Value).ToString("0")})
               Zamknij()
           End Sub)
        ' Removes the rows this test wrote so later tests start with an empty kitting table.
        Sql("DELETE FROM dbo.JK_DRADETRO_Kompletacja")
    End Sub

    <Fact>
    Public Sub Wiersz_atrybutu_dokumentu_ma_statusy_atrybutu()
        UI(Sub()
               Otworz()
               Drzewo().Button_ExpandAll.PerformClick()
               Dim _Atrybut As DataGridViewRow = Wiersz("Uwagi dokumentu")
               ' The status combo of a document attribute row offers a single space, "Sprawdzony"
               ' and "Do poprawy", taken from its ArrayList DataSource.
               Assert.Equal({" ", "Sprawdzony", "Do poprawy"}, CType(CType(_Atrybut.Cells("Column_Status"), DataGridViewComboBoxCell).DataSource, ArrayList).Cast(Of String).ToArray)
               ' Its produced count is not edited, as for line attributes.
               Drzewo().DGV.CurrentCell = _Atrybut.Cells("Column_Wyprodukowano")
               Drzewo().DGV.BeginEdit(True)
               ' BeginEdit on the produced cell leaves the grid out of edit mode.
               Assert.False(Drzewo().DGV.IsCurrentCellInEditMode)
               Drzewo().DGV.CurrentCell = _Atrybut.Cells("Column_Status")
               Drzewo().DGV.BeginEdit(True)
               CType(Drzewo().DGV.EditingControl, ComboBox).SelectedItem = "Do poprawy"
               Drzewo().DGV.EndEdit()
               Otworz()
               ' The chosen attribute status survives reopening the window.
               Assert.Equal("Do poprawy", Wiersz("Uwagi dokumentu").Cells("Column_Status").Value)
               Zamknij()
           End Sub)
        Sql("DELETE FROM dbo.JK_DRADETRO_Kompletacja")
    End Sub

    <Fact>
    Public Sub Stanowisko_z_czytnikiem_wraca_do_pola_szukaj()
        UI(Sub()
               Otworz()
               Drzewo().DGV.CurrentCell = Wiersz("RO/4/2026").Cells(0)
               ' After each action the focus is back in the search box, where the next scan lands.
               For Each _Przycisk As Button In {Drzewo().Button_Wyprodukowano, Drzewo().Button_Odswiez, Drzewo().Button_ExpandAll, Drzewo().Button_CheckAll}
                   ' Focus is moved to the grid first, so the assertion shows that the button
                   ' itself returned focus to the search box. The button's name is the failure
                   ' message.
                   Drzewo().DGV.Focus()
                   _Przycisk.PerformClick()
                   Assert.True(Drzewo().TextBox_Szukaj.Focused, _Przycisk.Name)
               Next
               Zamknij()
           End Sub)
        Sql("DELETE FROM dbo.JK_DRADETRO_Kompletacja")
    End Sub

    <Fact>
    Public Sub Wiersze_bez_zdjecia_maja_pusta_komorke_zdjecia()
        Try
            UI(Sub()
                   Otworz()
                   ' Lines and components without a photo: their rows are sized (and painted) with the photo column shown.
                   Drzewo().TSMI_AutomatycznaWysokoscWierszy.PerformClick()
                   Drzewo().Button_ExpandAll.PerformClick()
                   ' SKL_B has no photo, so its Foto cell stays Nothing while rows are sized with
                   ' the column shown.
                   Assert.Null(Wiersz("[TP] SKL_B").Cells("Column_Foto").Value)
                   Zamknij()
               End Sub)
        Finally
            Ustawienia_Od_Nowa()
        End Try
    End Sub

    <Fact>
    Public Sub Kolumny_ukryj_pokaz_szerokosc_i_kolejnosc_po_restarcie()
        Try
            UI(Sub()
                   Otworz()
                   Dim _DGV As DataGridView = Drzewo().DGV
                   ' Entering row 0 of the column marks it as the one the grid menu acts on; the
                   ' hide item then hides it.
                   Dim _Ukryj = Sub(_Kolumna As String)
                                    Zdarzenie(_DGV, "OnCellMouseEnter", New DataGridViewCellEventArgs(_DGV.Columns(_Kolumna).Index, 0))
                                    Drzewo().TSMI_UkryjKolumne.PerformClick()
                                End Sub
                   _Ukryj("Column_EAN")
                   _Ukryj("Column_NumerKat")
                   Assert.Equal({False, False}, {_DGV.Columns("Column_EAN").Visible, _DGV.Columns("Column_NumerKat").Visible})
                   ' Raising OnOpening fills the list of hidden columns, which shows their header
                   ' texts in the order they were hidden.
                   Zdarzenie(Drzewo().ContextMenuStrip_DGV, "OnOpening", New ComponentModel.CancelEventArgs)
                   Dim _Lista = Drzewo().TSMI_ListaDostępnychKolumn.DropDownItems.Cast(Of ToolStripItem).ToArray
                   Assert.Equal({"EAN", "Nr katalogowy"}, _Lista.Select(Function(p) p.Text).ToArray)
                   ' The first list entry shows EAN again, while the catalog number column stays
                   ' hidden.
                   _Lista(0).PerformClick()
                   Assert.Equal({True, False}, {_DGV.Columns("Column_EAN").Visible, _DGV.Columns("Column_NumerKat").Visible})
                   Drzewo().TSMI_PokazWszystkieKolumny.PerformClick()
                   Assert.True(_DGV.Columns("Column_NumerKat").Visible)
                   _Ukryj("Column_Magazyn")
                   _DGV.Columns("Column_Nazwa").Width = 222
                   _DGV.Columns("Column_Kod").DisplayIndex = 1
                   Dim _Kolejnosc = Function() _DGV.Columns.Cast(Of DataGridViewColumn).OrderBy(Function(k) k.DisplayIndex).Select(Function(k) k.Name).ToArray
                   ' Snapshot of column names by DisplayIndex, taken after Kod was moved ahead of
                   ' Nazwa.
                   Dim _Przed As String() = _Kolejnosc()
                   Assert.True(Array.IndexOf(_Przed, "Column_Kod") < Array.IndexOf(_Przed, "Column_Nazwa"))

                   ' Otworz closes and reopens the window, so _DGV is reassigned to the new grid.
                   ' The _Kolejnosc lambda captures the variable, not the old grid, and reads the
                   ' new one.
                   _DGV = Otworz().JK_Formant_DGV_TreeView1.DGV
                   Assert.Equal(_Przed, _Kolejnosc())
                   Assert.Equal(222, _DGV.Columns("Column_Nazwa").Width)
                   ' Magazyn is still hidden after the restart, and EAN is still shown.
                   Assert.Equal({False, True}, {_DGV.Columns("Column_Magazyn").Visible, _DGV.Columns("Column_EAN").Visible})
                   Zamknij()
               End Sub)
        Finally
            Ustawienia_Od_Nowa()
        End Try
    End Sub

    <Fact>
    Public Sub Opcje_widoku_zostaja_po_restarcie()
        Try
            UI(Sub()
                   Otworz()
                   Drzewo().TSMI_ImageSize.SelectedIndex = 2
                   ' Index 2 of the image size list gives 32.
                   Assert.Equal(32, Drzewo().ImageSize)
                   ' Each option is clicked once, flipping it from its starting value, and the
                   ' reopened window must show the flipped values.
                   For Each _Opcja In {Drzewo().TSMI_AutomatycznaWysokoscWierszy, Drzewo().TSMI_ImageAlign, Drzewo().TSMI_CieniujWiersze, Drzewo().TSMI_Podglad_FOTO, Drzewo().TSMI_AtrDok, Drzewo().TSMI_GrupujAtrybuty}
                       _Opcja.PerformClick()
                   Next
                   Otworz()
                   Dim _D = Drzewo()
                   Assert.Equal({32, 2}, {_D.ImageSize, _D.TSMI_ImageSize.SelectedIndex})
                   ' Panel2Collapsed is true because the photo preview option was switched off.
                   Assert.Equal({True, True, False, True}, {_D.TSMI_AutomatycznaWysokoscWierszy.Checked, _D.ImageAlignLeft, _D.CieniujWiersze, _D.SplitContainer1.Panel2Collapsed})
                   ' Document attributes are off; the others are one line each: "name: value".
                   Assert.Equal({"[TZ] WYROB"}, Wezel("RO/1/2026").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray)
                   ' With grouping toggled, WYROB's first two children are single "name: value"
                   ' attribute lines.
                   Assert.Equal({"Kolor: czerwony", "Materiał: bawełna"}, Wezel("[TZ] WYROB").Nodes.Cast(Of TreeNode).Take(2).Select(Function(n) n.Text).ToArray)
                   Zamknij()
               End Sub)
        Finally
            Ustawienia_Od_Nowa()
        End Try
    End Sub

    <Fact>
    Public Sub Kopiowanie_komorki_menu_i_CtrlC()
        UI(Sub()
               Otworz()
               Dim _Wiersz As DataGridViewRow = Wiersz("RO/2/2026")
               ' A mouse down at x 5, y 5 in the named column of RO/2's row sets the cell that the
               ' copy commands read.
               Dim _Kliknij = Sub(_Kolumna As String) Zdarzenie(Drzewo().DGV, "OnCellMouseDown", New DataGridViewCellMouseEventArgs(Drzewo().DGV.Columns(_Kolumna).Index, _Wiersz.Index, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
               _Kliknij("Column_Nazwa")
               Drzewo().TSMI_CtrlC.PerformClick()
               ' The menu copies the Nazwa value.
               Assert.Equal("Klient Pierwszy", Clipboard.GetText)
               _Kliknij("Column_Kod")
               Zdarzenie(Drzewo().DGV, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.C))
               ' Ctrl+C through OnKeyDown copies the Kod value.
               Assert.Equal("KLIENT1", Clipboard.GetText)
               ' No remarks saved yet: an empty cell copies nothing, from the menu or with Ctrl+C.
               _Kliknij("Column_Uwagi")
               Drzewo().TSMI_CtrlC.PerformClick()
               Zdarzenie(Drzewo().DGV, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.C))
               ' Neither copy of the empty Uwagi cell replaced the clipboard, which still holds
               ' KLIENT1.
               Assert.Equal("KLIENT1", Clipboard.GetText)
               Zamknij()
           End Sub)
    End Sub

    <Fact>
    Public Sub Podglad_zdjec_zamowienia_i_powiekszenie()
        Dim _Folder As String = IO.Path.Combine(IO.Path.GetTempPath, "jk_zdjecia")
        ' Two 20 by 10 JPEG files go into subfolder 501 of the photo folder.
        IO.Directory.CreateDirectory(IO.Path.Combine(_Folder, "501"))
        For Each _Plik In {"1^SKL#pf.jpg", "1^SKL#pb.jpg"}
            Using _Obraz As New Bitmap(20, 10)
                _Obraz.Save(IO.Path.Combine(_Folder, "501", _Plik), Imaging.ImageFormat.Jpeg)
            End Using
        Next
        Dim _Png As New IO.MemoryStream
        Call New Bitmap(8, 8).Save(_Png, Imaging.ImageFormat.Png)
        ' Goods 11 also holds other binary data, under attribute 9.
        Sql("INSERT INTO cdn.DaneBinarne VALUES (1, @p0), (2, @p1); INSERT INTO cdn.TwrAtrybuty (TwA_TwrId, TwA_DeAId, TwA_DABID) VALUES (11, 0, 1), (11, 9, 2)", _Png.ToArray, New Byte() {1, 2, 3})
        Try
            UI(Sub()
                   ' Without photo folders the row's own picture shows.
                   Otworz()
                   Drzewo().Button_ExpandAll.PerformClick()
                   Drzewo().DGV.CurrentCell = Wiersz(Wezel("RO/2/2026").Nodes(0)).Cells("Column_Nazwa")
                   ' Without folder settings, the line's own picture is the one control in the
                   ' preview panel.
                   Assert.Single(Drzewo().FlowLayoutPanel_Zdjecia.Controls)
                   ' The recipe component shows once, with its photo.
                   Dim _SklA As TreeNode = Wezel("RO/4/2026").Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "[TP] SKL_A")
                   ' The Foto cell holds exactly the PNG bytes from attribute 0, not the bytes
                   ' under attribute 9.
                   Assert.Equal(_Png.ToArray, Wiersz(_SklA).Cells("Column_Foto").Value)
                   JK_Bibliotekax_4.Rejestr_Zapisz("Czy pokazywać zdjęcia zapisane w folderze <Tak/Nie>", "Tak")
                   JK_Bibliotekax_4.Rejestr_Zapisz("Ścieżka do folderu zdjęć", _Folder)
                   ' The cleanup setting lists prefixes separated by "^" that are stripped from
                   ' the foreign number.
                   JK_Bibliotekax_4.Rejestr_Zapisz("Oczyszczanie numeru obcego (numer zamówienia:^nr zam.^zamówienie id^...)", "numer zamówienia:^nr zam.")
                   ' The window is reopened so the new settings are read.
                   Otworz()
                   Dim _Zdjecia As Control.ControlCollection = Drzewo().FlowLayoutPanel_Zdjecia.Controls
                   Drzewo().DGV.CurrentCell = Wiersz("RO/2/2026").Cells(0)
                   ' RO/2 has no folder of its own, so the panel stays empty.
                   Assert.Empty(_Zdjecia)
                   ' Order 1's number "numer zamówienia: 501" names the folder 501.
                   Drzewo().DGV.CurrentCell = Wiersz("RO/1/2026").Cells(0)
                   Assert.Equal(2, _Zdjecia.OfType(Of Program.JK_PictureBox).Count)
                   Drzewo().HScrollBar_Zdjecia.Value = 50
                   ' Scroll value 50 sizes the first photo to 200 pixels wide.
                   Assert.Equal(200, _Zdjecia(0).Width)
                   Otworz()
                   ' The zoom position survives reopening the window.
                   Assert.Equal(50, Drzewo().HScrollBar_Zdjecia.Value)
                   Zamknij()
               End Sub)
        Finally
            Ustawienia_Od_Nowa()
            ' Resets the settings file and removes the attribute links and binary rows this test
            ' added.
            Sql("DELETE FROM cdn.TwrAtrybuty WHERE TwA_DeAId IN (0, 9); DELETE FROM cdn.DaneBinarne")
        End Try
    End Sub

End Class
