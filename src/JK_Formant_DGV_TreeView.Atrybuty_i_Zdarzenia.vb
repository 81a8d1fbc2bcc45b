Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl

#Region " Atrybuty "
    ''' <summary>
    ''' Document attributes of an order (pR1) as its child nodes.
    ''' </summary>
    Private Sub Dodaj_Atrybut_1(ByVal _Node As TreeNode, ByVal _Wiersz As DataRow)
        If Pokazuj_Atrybuty_Dokumentu Then Dodaj_Atrybuty(_Node, pTab_1_Atr_View.FindRows(_Wiersz("Trn_TrnID")), "pR1_AtrTwr", "DAt_DAtId", Flaga.AtrybutDokumentu)
    End Sub

    ''' <summary>
    ''' Position attributes and goods attributes of an order line (pR2) as its child nodes.
    ''' </summary>
    Private Sub Dodaj_Atrybut_2(ByVal _Node As TreeNode, ByVal _Node_Dokumentu As TreeNode, ByVal _Wiersz As DataRow)
        If Pokazuj_Atrybuty_Pozycji Then Dodaj_Atrybuty(_Node, pTab_2_Atr_View.FindRows(_Wiersz("v_TrEID")), "pR2_AtrPoz", "TrA_TrAId", Flaga.AtrybutTowaru)
        If Pokazuj_Atrybuty_Towaru Then Dodaj_Atrybuty(_Node, pTab_3_Atr_View.FindRows(_Wiersz("v_TwrID")), "pR2_AtrTwr", "v_AtrKod", Flaga.AtrybutTowaru)
    End Sub

    ''' <summary>
    ''' Goods attributes of a recipe component (pR3) as its child nodes.
    ''' </summary>
    Private Sub Dodaj_Atrybut_3(ByVal _Node As TreeNode, ByVal _Node_Nadrzedny As TreeNode, ByVal _Wiersz As DataRow)
        If Pokazuj_Atrybuty_Towaru Then Dodaj_Atrybuty(_Node, pTab_3_Atr_View.FindRows(_Wiersz("v_TwrID")), "pR3_AtrTwr", "v_AtrKod", Flaga.AtrybutTowaru)
    End Sub

    ''' <summary>
    ''' One node per attribute, named after the attribute with its value in v_AtrWartosc; with
    ''' GrupujAtrybuty one node holds "name: value; name: value". Attribute nodes carry no tick box and
    ''' show the attribute icon.
    ''' </summary>
    Private Sub Dodaj_Atrybuty(ByVal _Node As TreeNode, ByVal _Wiersze As DataRowView(), ByVal _Symbol As String, ByVal _Kolumna_Klucza As String, ByVal _Flaga As Flaga)
        If _Wiersze.Length = 0 Then Exit Sub
        If GrupujAtrybuty Then
            Dim _Tabela As DataTable = _Wiersze(0).DataView.Table.Clone
            _Tabela.ImportRow(_Wiersze(0).Row)
            _Tabela.Rows(0)("v_AtrWartosc") = String.Join("; ", _Wiersze.Select(Function(w) w("DeA_Nazwa") & ": " & w("v_AtrWartosc")))
            _Tabela.AcceptChanges()
            _Wiersze = {_Tabela.DefaultView(0)}
        End If
        Dim _Tag As NodeTag = _Node.Tag
        For Each _Wiersz As DataRowView In _Wiersze
            Dim _Klucz As Integer = JK_CRC32_Oddaj(_Node.Name & _Symbol & "_" & _Wiersz(_Kolumna_Klucza), _Encoding_Enum.UTF8)
            Dim _Atrybut As TreeNode = _Node.Nodes.Add(_Klucz, IIf(GrupujAtrybuty, _Wiersz("v_AtrWartosc"), _Wiersz("DeA_Nazwa")) & "")
            If _Wiersz.DataView.Table.Columns.Contains("v_Status") Then _Wiersz = Odczytaj_Status(_Wiersz, _Klucz)
            _Atrybut.ImageIndex = _Flaga
            _Atrybut.SelectedImageIndex = _Flaga
            _Atrybut.Tag = New NodeTag With {._Key_CRC = _Klucz, ._Symbol = _Symbol, ._DataRowView = _Wiersz, ._Towar = False, ._Prosty = True,
                                             ._Dostepne_Ilosc = 0, ._Top_TrnID = _Tag._Top_TrnID, ._Top_Text = _Tag._Top_Text, ._Top_Data = _Tag._Top_Data}
        Next
    End Sub
#End Region

#Region " Zdarzenia DGV "
    Private Sub DGV_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs)
        JK_Rejestry.Rejestr_ZapiszPath("Ustawienia DGV", DGV.Name & "_" & e.Column.Name & "_Width", e.Column.Width)
        ResizeRows(-1)
    End Sub

    ''' <summary>
    ''' A status chosen in the combo and a produced count are kept in dbo.JK_DRADETRO_Kompletacja
    ''' under the row's key: that row is updated, or added when there is none, as the remarks are.
    ''' </summary>
    Private Sub DGV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellEndEdit, DGV.CellValueChanged
        If e.RowIndex < 0 Then Exit Sub
        Dim _Kolumna As String
        Dim _Wartosc As Object = DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        Select Case DGV.Columns(e.ColumnIndex).Name
            Case "Column_Status"
                _Kolumna = "JK_DRADETRO_Kompletacja_Status"
                _Wartosc = _Wartosc & ""
            Case "Column_Wyprodukowano"
                _Kolumna = "JK_DRADETRO_Kompletacja_Wyprodukowano"
                If IsNumeric(_Wartosc) Then _Wartosc = CDec(_Wartosc) Else _Wartosc = DBNull.Value
            Case Else
                Exit Sub
        End Select
        Dim _Klucz As Integer = CInt(DGV.Rows(e.RowIndex).Cells(TV_Col_Key_Index).Value)
        Dim _NodeTag As NodeTag = JK_Get_TreeNode_by_Key_FullPath(_Klucz).Tag
        If Tabela_WykonajPolecenie("update dbo.JK_DRADETRO_Kompletacja set " & _Kolumna & " = @p0 where JK_DRADETRO_Kompletacja_KEY_Int = @p1", False, 0, {_Wartosc, _Klucz}) = 0 Then
            Tabela_WykonajPolecenie("insert into dbo.JK_DRADETRO_Kompletacja (JK_DRADETRO_Kompletacja_KEY, " & _Kolumna & ", JK_DRADETRO_Kompletacja_KEY_Int, JK_DRADETRO_Kompletacja_TrnId) values (@p2, @p0, @p1, @p3)",
                                    False, 0, {_Wartosc, _Klucz, CStr(_Klucz), _NodeTag._Top_TrnID})
        End If
    End Sub

    ''' <summary>
    ''' A status outside the row's list is shown as it is instead of stopping the grid.
    ''' </summary>
    Private Sub DGV_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGV.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' The photos of the selected row's order: the files in the folder named after the order number
    ''' (with the Oczyszczanie_TrN_NumerObcy phrases taken out), or the row's own picture when photos
    ''' are not read from folders.
    ''' </summary>
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        FlowLayoutPanel_Zdjecia.Controls.Clear()
        If DGV.SelectedRows.Count = 0 Then Exit Sub
        Dim _Node As TreeNode = JK_Get_TreeNode_by_Key_FullPath(DGV.SelectedRows(0).Cells(TV_Col_Key_Index).Value)
        If IsNothing(_Node) Then Exit Sub
        If _pokazywac_zdjecia_zapisane_w_folderze Then
            Dim _Numer As String = CType(TreeView_Oddaj_TopNode(_Node).Tag, NodeTag)._DataRowView("v_NrZamowienia") & ""
            For Each _Fraza As String In Oczyszczanie_TrN_NumerObcy
                If _Fraza <> "" Then _Numer = Replace(_Numer, _Fraza, "", Compare:=CompareMethod.Text)
            Next
            Dim _Folder As String = _Path_To_Foto & _Numer.Trim
            If _Numer.Trim <> "" AndAlso IO.Directory.Exists(_Folder) Then
                For Each _Plik As String In IO.Directory.GetFiles(_Folder)
                    Dodaj_Zdjecie(IO.File.ReadAllBytes(_Plik), IO.Path.GetFileName(_Plik))
                Next
            End If
        ElseIf TypeOf DGV.SelectedRows(0).Cells(DGV_Col_FOTO_Index).Value Is Byte() Then
            Dodaj_Zdjecie(DGV.SelectedRows(0).Cells(DGV_Col_FOTO_Index).Value, _Node.Text)
        End If
    End Sub

    Private Sub Dodaj_Zdjecie(ByVal _Zdjecie As Byte(), ByVal _Opis As String)
        Dim _Kafelek As New JK_PictureBox With {.PictureBox_SizeMode = PictureBoxSizeMode.Zoom, .Label_Text = _Opis,
                                                .PictureBox_Image = Image.FromStream(New IO.MemoryStream(_Zdjecie))}
        Ustaw_Rozmiar_Zdjecia(_Kafelek)
        FlowLayoutPanel_Zdjecia.Controls.Add(_Kafelek)
    End Sub

    ''' <summary>
    ''' The zoom bar sets the tiles' size: 20 gives 80 x 60 pixels.
    ''' </summary>
    Private Sub Ustaw_Rozmiar_Zdjecia(ByVal _Kafelek As JK_PictureBox)
        _Kafelek.Size = New Size(HScrollBar_Zdjecia.Value * 4, HScrollBar_Zdjecia.Value * 3)
    End Sub

    Private Sub HScrollBar_Zdjecia_ValueChanged(sender As Object, e As EventArgs) Handles HScrollBar_Zdjecia.ValueChanged
        If _Load Then Exit Sub
        JK_Rejestry.Rejestr_Zapisz("Ustawienie powiększenia podglądu zdjęć", HScrollBar_Zdjecia.Value.ToString, False)
        For Each _Kafelek As JK_PictureBox In FlowLayoutPanel_Zdjecia.Controls
            Ustaw_Rozmiar_Zdjecia(_Kafelek)
        Next
    End Sub
#End Region

#Region " Filtrowanie i szukanie "
    ''' <summary>
    ''' Filtering mode: only the rows Filtruj_DGV keeps are shown, flat, and the tree can't be
    ''' expanded or collapsed until the next refresh.
    ''' </summary>
    Private Sub Button_Filtruj_Click(sender As Object, e As EventArgs) Handles Button_Filtruj.Click
        _czy_Tryb_Filtrowania = True
        Button_ExpandAll.Enabled = False
        Button_Expand.Enabled = False
        Button_Colapse.Enabled = False
        Button_ColapseAll.Enabled = False

        TSMI_Colapse.Enabled = False
        TSMI_ColapseAll.Enabled = False
        TSMI_Expand.Enabled = False
        TSMI_ExpandAll.Enabled = False

        SendMessage(DGV.Handle, WM_SETREDRAW, False, 0)
        Filtruj_DGV(TextBox_Filtruj.Text, CheckBox_RO.Checked, CheckBox_TZ.Checked)
        ResizeRows(-1)
        SendMessage(DGV.Handle, WM_SETREDRAW, True, 0)
        DGV.Refresh()
    End Sub

    Private Sub Button_FiltrujKasuj_Click(sender As Object, e As EventArgs) Handles Button_FiltrujKasuj.Click
        TextBox_Filtruj.Text = ""
        TreeView_DGV_Odswiez()
    End Sub

    Private Sub TextBox_Filtruj_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox_Filtruj.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        Button_Filtruj_Click(Button_Filtruj, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Enter searches; text from the barcode reader ("^key" or "^key^attribute") counts a produced piece.
    ''' </summary>
    Private Sub TextBox_Szukaj_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox_Szukaj.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        If Microsoft.VisualBasic.Left(TextBox_Szukaj.Text.Trim, 1) = "^" Then
            Obsluga_Czytnika_Kodow()
        Else
            Button_Szukaj_Click(Button_Szukaj, EventArgs.Empty)
        End If
    End Sub
#End Region

#Region " Menu "
    Private Sub TSMI_CieniujWiersze_Click(sender As Object, e As EventArgs) Handles TSMI_CieniujWiersze.Click
        JK_Rejestry.Rejestr_Zapisz("JK_Formant_DGV_TreeView.CieniujWiersze", IIf(TSMI_CieniujWiersze.Checked, "1", "0"), False)
        CieniujWiersze = TSMI_CieniujWiersze.Checked
        DGV.Invalidate()
    End Sub

    ''' <summary>
    ''' Expands the orders only, showing their lines and attributes.
    ''' </summary>
    Private Sub TSMI_Rozwin1Poziom_Click(sender As Object, e As EventArgs) Handles TSMI_Rozwin1Poziom.Click
        SendMessage(DGV.Handle, WM_SETREDRAW, False, 0)
        For Each _Node As TreeNode In TV.Nodes
            _Node.Expand()
        Next
        ResizeRows(-1)
        SendMessage(DGV.Handle, WM_SETREDRAW, True, 0)
        DGV.Refresh()
    End Sub
#End Region

End Class
