' Paints the DGV cells so that column 0 looks like a tree, fills TV with product groups and the
' products in each group, and copies status fields into a row view. DGV_CellPainting takes each
' row's key cell, finds the matching TreeNode, and uses that node's level, image, children and
' check state to lay out column 0 from left to right: icon, expand glyph, checkbox and then text.
' Every cell, in column 0 and in the other columns, then goes through Kolorowanie_Cell for
' per-column font and colour overrides. The painting reads shared state such as ImageSize,
' _czy_Tryb_Filtrowania and the visibility flags, so changing them changes the layout on the next
' repaint.
Imports WinForms = System.Windows.Forms

Imports JK_Bibliotekax_4.Module_JK_Funkcje
Imports JK_Bibliotekax_4.Module_Form_Status
Imports JK_Bibliotekax_4.Module_JK_Tabele
Imports JK_Bibliotekax_4.JK_CRC32_Module
Imports JK_Bibliotekax_4.JK_Reduktor_Pamieci

Imports System.ComponentModel

Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl

#Region " Wiersz, Kolumny, Konfiguracja"

    'Obrazki wewnątrz WierszaZlecenia

#End Region

#Region " TreeView_SET_IMAGE "

    'Dosteczne ikony

    'True Puste
    'flaga pr1 pr2 Element listy TV 
    'Drzewko rozwinięte 
#End Region

#Region " Kolorowanie "

#Region " DVG Kolorowanie komórek i wierszy DGV_CellPainting "

    Private Sub DGV_CellPainting(sender As WinForms.DataGridView, e As WinForms.DataGridViewCellPaintingEventArgs)
        ' A RowIndex of -1 is the column header row, which is painted in the Else branch below.
        If e.RowIndex > -1 Then
            'Ustawienie koloru tła dla komórek
            If DGV.Columns(e.ColumnIndex).Visible = True Then
                ' Shading darkens white by 7% per tree level. For level 2, _Procent is 86 and each
                ' channel is 255*86/100 = 219.3, which truncates to 219. From level 15 on the
                ' percentage is negative, so the clamps below pin each channel to 0.
                If CieniujWiersze = True Then
                    Dim TN As WinForms.TreeNode = JK_Get_TreeNode_by_Key_FullPath(CStr(DGV.Rows(e.RowIndex).Cells(TV_Col_Key_Index).Value))
                    Dim _Procent As Integer = 100 - If(IsNothing(TN), 0, TN.Level) * 7
                    Dim _RGBKolor As Color = Color.White
                    Dim R As Double = ((_RGBKolor.R) * _Procent) / 100
                    Dim G As Double = ((_RGBKolor.G) * _Procent) / 100
                    Dim B As Double = ((_RGBKolor.B) * _Procent) / 100
                    If R > 255 Then R = 255
                    If G > 255 Then G = 255
                    If B > 255 Then B = 255
                    If R < 0 Then R = 0
                    If G < 0 Then G = 0
                    If B < 0 Then B = 0
                    e.CellStyle.BackColor = Color.FromArgb(CInt(Int(R)), CInt(Int(G)), CInt(Int(B)))
                End If
            End If

            ' Paints the shaded background before any icons or text are drawn on top of it.
            e.PaintBackground(e.ClipBounds, False)

            ' Column 0 is drawn entirely by hand as the tree column, and every other column uses
            ' the grid's own content painter.
            If e.ColumnIndex = 0 Then

                Dim Szerokosc_Ikon_w_Nodzie As Integer = 0

                Dim TV_Node As WinForms.TreeNode = JK_Get_TreeNode_by_Key_FullPath(CStr(DGV.Rows(e.RowIndex).Cells(TV_Col_Key_Index).Value))

                ' When no node matches the key, only the background is drawn, but the cell is
                ' still marked Handled below.
                If IsNothing(TV_Node) = False Then
                    'Oddczyteaj Tag'a
                    Dim NodeTag As NodeTag = CType(TV_Node.Tag, NodeTag)
                    ' The node's ImageIndex is read as a Flaga value, and the checkbox rule below
                    ' depends on it.
                    Dim _Flaga As Flaga = CType(TV_Node.ImageIndex, Flaga)

                    oo()
                    'Selected
                    If DGV.Rows(e.RowIndex).Selected = False Then
                        ' This white fill is inset by 1 pixel on each side, so in unselected rows
                        ' it covers the background painted above except for a 1-pixel border.
                        Dim rect As Rectangle = e.CellBounds
                        rect.X += 1
                        rect.Y += 1
                        rect.Width += -2
                        rect.Height += -2
                        Dim backBrush1 As New System.Drawing.SolidBrush(Color.White)
                        e.Graphics.FillRectangle(backBrush1, rect)
                        backBrush1.Dispose()
                    End If

                    'Rysowanie ikon, rozwinięcia drzewka, i Check'owania 
                    If ImageVisible = True Then
                        Dim rect As Rectangle = e.CellBounds
                        ' The icon is indented by level only outside filter mode and when
                        ' ImageAlignLeft is False. Otherwise it sits 2 pixels from the cell's left
                        ' edge.
                        If _czy_Tryb_Filtrowania = False Then
                            If ImageAlignLeft = False Then
                                rect.X += TV_Node.Level * ImageSize
                            Else
                                rect.X += 2
                            End If
                        Else
                            rect.X += 2
                        End If
                        rect.Width = ImageSize
                        rect.Height = ImageSize
                        ' Centres the icon vertically. With a row height of 40 and an ImageSize of
                        ' 16, Y moves down by 20 - 8 = 12.
                        If DGV.Rows(e.RowIndex).Height > ImageSize Then rect.Y += (DGV.Rows(e.RowIndex).Height \ 2) - (ImageSize \ 2)

                        ' An ImageIndex of -1, or one past the end of the image list, draws the
                        ' blank image instead of indexing out of range.
                        If TV_Node.ImageIndex <= TreeView_ImageList.Images.Count - 1 Then

                            Select Case TV_Node.ImageIndex
                                Case -1
                                    e.Graphics.DrawImage(_Puste_32x32, rect)
                                Case Else
                                    e.Graphics.DrawImage(TreeView_ImageList.Images.Item(TV_Node.ImageIndex), rect)
                            End Select
                        Else
                            e.Graphics.DrawImage(_Puste_32x32, rect)
                        End If

                        ' The width used so far; each later element is placed after it.
                        Szerokosc_Ikon_w_Nodzie += ImageSize
                    End If

                    If _czy_Tryb_Filtrowania = False Then

                        'Tree
                        Dim rectTree As Rectangle = e.CellBounds
                        ' The glyph goes after the icon width plus the level indent. With
                        ' ImageSize 16, level 2 and a visible icon, it starts at X + 16 + 32 = X +
                        ' 48.
                        rectTree.X += Szerokosc_Ikon_w_Nodzie + TV_Node.Level * ImageSize
                        rectTree.Width = ImageSize
                        rectTree.Height = ImageSize
                        If DGV.Rows(e.RowIndex).Height > ImageSize Then rectTree.Y += (DGV.Rows(e.RowIndex).Height \ 2) - (ImageSize \ 2)
                        ' Only nodes that have children get a plus or minus glyph and reserve its
                        ' width, so leaf text starts one slot further left.
                        If TV_Node.Nodes.Count > 0 Then
                            If TV_Node.IsExpanded = True Then
                                e.Graphics.DrawImage(_Tree_Minus_32x32, rectTree)
                            Else
                                e.Graphics.DrawImage(_Tree_Plus_32x32, rectTree)
                            End If

                            Szerokosc_Ikon_w_Nodzie += ImageSize
                        End If
                    End If

                    'CheckBox
                    If CheckBoxVisible = True Then
                        ' The checkbox appears for non-_Prosty nodes with one of three flags, or
                        ' for root nodes with any of those three flags or ZIELONA_CZERWONA_4.
                        If (
                            (NodeTag._Prosty = False And (_Flaga = Flaga.ZIELONA_0 Or _Flaga = Flaga.NIEBIESKA_1 Or _Flaga = Flaga.ZIELONA_NIEBIESKA_3)) _
                            Or
                            (TV_Node.Level = 0 And (_Flaga = Flaga.ZIELONA_0 Or _Flaga = Flaga.NIEBIESKA_1 Or _Flaga = Flaga.ZIELONA_NIEBIESKA_3 Or _Flaga = Flaga.ZIELONA_CZERWONA_4))
                            ) Then

                            Dim rectDaneCB As Rectangle = e.CellBounds
                            If _czy_Tryb_Filtrowania = False Then
                                rectDaneCB.X += Szerokosc_Ikon_w_Nodzie + TV_Node.Level * ImageSize
                            Else
                                ' In filter mode the checkbox sits at a fixed one-image offset,
                                ' not after the accumulated width.
                                rectDaneCB.X += ImageSize
                            End If
                            rectDaneCB.Width = ImageSize
                            rectDaneCB.Height = ImageSize
                            If DGV.Rows(e.RowIndex).Height > ImageSize Then rectDaneCB.Y += (DGV.Rows(e.RowIndex).Height \ 2) - (ImageSize \ 2)
                            If TV_Node.Checked = True Then
                                e.Graphics.DrawImage(_CheckBox_Checked_16x16, rectDaneCB)
                            Else
                                e.Graphics.DrawImage(_CheckBox_UnChecked_16x16, rectDaneCB)
                            End If

                            Szerokosc_Ikon_w_Nodzie += ImageSize
                        End If
                    End If

                    Dim rectDane As Rectangle = e.CellBounds
                    If _czy_Tryb_Filtrowania = False Then
                        ' Text starts after every element drawn so far. Outside filter mode the
                        ' level indent is added as well.
                        rectDane.X += Szerokosc_Ikon_w_Nodzie + TV_Node.Level * ImageSize
                    Else
                        rectDane.X += Szerokosc_Ikon_w_Nodzie
                    End If

                    rectDane.Width = e.CellBounds.Width - 2

                    Dim rectWypelnienie As Rectangle = e.CellBounds
                    If _czy_Tryb_Filtrowania = False Then
                        rectWypelnienie.X += Szerokosc_Ikon_w_Nodzie + TV_Node.Level * ImageSize
                    Else
                        rectWypelnienie.X += Szerokosc_Ikon_w_Nodzie
                    End If
                    rectWypelnienie.Height += -1
                    ' Subtracting the shift in X makes the fill end 1 pixel before the cell's
                    ' right edge, whatever the indent is.
                    rectWypelnienie.Width = rectWypelnienie.Width - rectWypelnienie.X + e.CellBounds.X - 1

                    'Wypełnienie tła, zaznaczony 
                    Dim Bck_Color As New Color
                    ' Selected rows get an orange fill behind the text, and the same colour is
                    ' passed on so that the text background matches it.
                    If DGV.Rows(e.RowIndex).Selected = True Then
                        Bck_Color = Color.Orange
                        Dim _Back_Fil As New SolidBrush(Color.Orange)
                        e.Graphics.FillRectangle(_Back_Fil, rectWypelnienie)
                        _Back_Fil.Dispose()
                    End If

                    ' Kolorowanie_Cell may replace the font or the foreground colour depending on
                    ' the column name.
                    Dim _Kolorowanie As Kolorowanie_Cell_Class = Kolorowanie_Cell(e, New Kolorowanie_Cell_Class With {._Font = e.CellStyle.Font,
                    ._ForeColor = e.CellStyle.ForeColor,
                    ._BackColor = Bck_Color,
                    ._TextFormatFlags = WinForms.TextFormatFlags.VerticalCenter})

                    ' Appending "" turns a Nothing value into an empty string before it is drawn.
                    WinForms.TextRenderer.DrawText(e.Graphics, CStr(e.Value & ""), _Kolorowanie._Font, rectDane, _Kolorowanie._ForeColor, _Kolorowanie._BackColor, _Kolorowanie._TextFormatFlags)
                End If
            Else
                ' In columns other than 0 the rectangle keeps its X, so the width shrinks by 1
                ' pixel only.
                Dim rect As Rectangle = e.CellBounds
                rect.Height += -1
                rect.Width = rect.Width - rect.X + e.CellBounds.X - 1
                'Wypełnienie tła, zaznaczony 
                Dim Bck_Color As Color = Color.Empty

                If DGV.Rows(e.RowIndex).Selected = True Then
                    Bck_Color = Color.Orange
                    Dim _Back_Fil As New SolidBrush(Color.Orange)
                    e.Graphics.FillRectangle(_Back_Fil, rect)
                    _Back_Fil.Dispose()
                End If

                Dim _Kolorowanie As Kolorowanie_Cell_Class = Kolorowanie_Cell(e, New Kolorowanie_Cell_Class With {._Font = e.CellStyle.Font,
                   ._ForeColor = e.CellStyle.ForeColor,
                   ._BackColor = Bck_Color,
                   ._TextFormatFlags = WinForms.TextFormatFlags.VerticalCenter})

                ' The results are written into CellStyle so that PaintContent below draws with
                ' them.
                e.CellStyle.Font = _Kolorowanie._Font
                e.CellStyle.BackColor = _Kolorowanie._BackColor
                e.CellStyle.ForeColor = _Kolorowanie._ForeColor
                e.CellStyle.SelectionBackColor = _Kolorowanie._ForeColor


                e.PaintContent(e.ClipBounds)
            End If

            ' Setting Handled stops the grid from running its default painting over what was drawn
            ' here.
            e.Handled = True

        Else
            '********************************************************************************
            '       NAGŁÓWEK WPIS
            '***********************************************************************************
            Dim rect As Rectangle = e.CellBounds
            ' The first header cell is inset by 1 pixel on both sides, and the other header cells
            ' lose only their rightmost pixel.
            If e.ColumnIndex = 0 Then
                rect.X += 1
                rect.Width += -2
            Else
                rect.Width += -1
            End If

            rect.Y += 1
            rect.Height += -2

            'Tło pod nagłówkiem
            e.Graphics.DrawImage(My.Resources.Resources.Grad_niebieski_Jasny2, rect)

            If e.ColumnIndex = 0 Then
                ' In filter mode the first header cell shows a red bold 12-point banner, and its
                ' font is disposed right after drawing.
                If _czy_Tryb_Filtrowania = True Then
                    Dim _Font As New Font(e.CellStyle.Font.Name, 12, FontStyle.Bold)

                    WinForms.TextRenderer.DrawText(e.Graphics, "Tryb filtrowania!", _Font,
                    rect, Color.Red, Color.Transparent, WinForms.TextFormatFlags.VerticalCenter)
                    _Font.Dispose()

                End If
            End If

            ' Draws the header's own text over the gradient and any banner.
            e.PaintContent(rect)
            e.Handled = True
        End If

    End Sub

#End Region

#Region " Kolorowanie Cell "

    '18.08.2023
    Private Function Kolorowanie_Cell(e As WinForms.DataGridViewCellPaintingEventArgs, _Kolorowanie_Cell As Kolorowanie_Cell_Class) As Kolorowanie_Cell_Class

        ' Overrides are chosen by column name. Unmatched columns return the input unchanged.
        Select Case DGV.Columns(e.ColumnIndex).Name
            Case "Column_TreeView"
                If IsNothing(DGV.Rows(e.RowIndex).Cells("Column_Wymagane").Value) = False And IsNothing(DGV.Rows(e.RowIndex).Cells("Column_Dostepne").Value) = False Then
                    ' The comparison is late-bound on the raw cell values, and both cells are
                    ' checked only for Nothing. Required greater than available turns the text red
                    ' in both the tree column and Column_Dostepne.
                    If DGV.Rows(e.RowIndex).Cells("Column_Wymagane").Value > DGV.Rows(e.RowIndex).Cells("Column_Dostepne").Value Then
                        _Kolorowanie_Cell._ForeColor = Color.Red
                    End If
                End If
                _Kolorowanie_Cell._TextFormatFlags = WinForms.TextFormatFlags.VerticalCenter

            Case "Column_Dostepne"
                If IsNothing(DGV.Rows(e.RowIndex).Cells("Column_Wymagane").Value) = False And IsNothing(DGV.Rows(e.RowIndex).Cells("Column_Dostepne").Value) = False Then
                    If DGV.Rows(e.RowIndex).Cells("Column_Wymagane").Value > DGV.Rows(e.RowIndex).Cells("Column_Dostepne").Value Then
                        _Kolorowanie_Cell._ForeColor = Color.Red
                    End If
                End If

            Case "Column_Wymagane"
                ' The row type is read from the Tag of the TV_Col_Tree_Index cell, and rows of
                ' type "pR2" get a bold copy of the grid font.
                Dim _ts As _TreeStatus = CType(DGV.Rows(e.RowIndex).Cells(TV_Col_Tree_Index).Tag, _TreeStatus)
                If _ts.Row_Typ = "pR2" Then
                    _Kolorowanie_Cell._Font = New Font(DGV.Font.Name, DGV.Font.Size, FontStyle.Bold)
                End If

            Case Else

        End Select
        ' Returns the same object that was passed in, after modifying it.
        Return _Kolorowanie_Cell
    End Function
#End Region

#End Region

#Region " SendMessage "

#End Region

#Region " Wypełnienie TreeView drzewkiem "

#Region " Wypelnij_Grupy_Towary() "

    Public Sub Wypelnij_Grupy_Towary()
        Dim t1 As Long = Now.Ticks
        ' Grid repainting is switched off here and switched back on near the end of the method, so
        ' the rebuild does not redraw on every change.
        SendMessage(DGV.Handle(), WM_SETREDRAW, False, 0)

        TV.SuspendLayout()

        DGV.Rows.Clear()
        TV.Nodes.Clear()
        TSMI_AutomatycznaWysokoscWierszy.Checked = False

        Dim _Wykonano_W_Czasie As String

        Dim TV_Node_Grupa As New WinForms.TreeNode

        ' Ordering by Poziom puts every parent group before its children. Without it, Find below
        ' would return Nothing for a child's parent and the .Nodes access would throw.
        Dim Tabela_Grupy_Zrodlo As DataTable = Tabela_Select(
                                                "*, GidNumer as _ID, 'Grupa' as Typ",
                                                "CDN.fnTwrGrupy()",
                                                 "",
                                                 "Poziom, Sciezka", False, 0)

        Dim Tabela_Towary_Zrodlo As DataTable = Tabela_Select(
                                                "*, Twr_TwrID as _ID, Twr_Kod as Kod, Twr_Nazwa as Nazwa, case when v_TwrTyp = 0 then 'T' else 'U' end + case when twr_produkt = 0 then 'P' else 'Z' end as Typ",
                                                "CDN.Towary",
                                                 "",
                                                 "v_TwrKod", False, 0)

        For Each DataRow_Grupy As DataRow In Tabela_Grupy_Zrodlo.Rows 'Wstawienie Node do TreeView
            If DataRow_Grupy.Item("Poziom") = 0 Then
                ' Group keys come from "pR1_" plus the group ID, and product keys from "pR2_" plus
                ' the product ID, so the two kinds use different source strings.
                TV_Node_Grupa = TV.Nodes.Add(JK_CRC32_Oddaj(CStr("pR1_" & DataRow_Grupy.Item("GIDNumer"))), DataRow_Grupy.Item("v_TwrKod"))
            Else
                TV_Node_Grupa = TV.Nodes.Find(JK_CRC32_Oddaj("pR1_" & DataRow_Grupy.Item("GrONumer")), True).FirstOrDefault.Nodes.Add(JK_CRC32_Oddaj("pR1_" & DataRow_Grupy.Item("GIDNumer")), DataRow_Grupy.Item("v_TwrKod"))
            End If

            ' The Tag holds the row type, the source DataRow and True. The type decides the image:
            ' 1 for groups and 0 for products.
            TV_Node_Grupa.Tag = New Object() {"pR1", DataRow_Grupy, True}
            TV_Node_Grupa.ImageIndex = IIf(TV_Node_Grupa.Tag(0) = "pR1", 1, 0)
            TV_Node_Grupa.SelectedImageIndex = IIf(TV_Node_Grupa.Tag(0) = "pR1", 1, 0)
            TV_Node_Grupa.StateImageIndex = IIf(TV_Node_Grupa.Tag(0) = "pR1", 1, 0)

            ' Picks this group's products sorted by code. Products whose group ID matches no group
            ' row are never added.
            Dim dr() As DataRow = Tabela_Towary_Zrodlo.Select(" Twr_TwGGIDNumer = " & DataRow_Grupy.Item("GIDNumer") & " ", "v_TwrKod")
            For Each dr1 As DataRow In dr

                ' The group is looked up again on each pass because TV_Node_Grupa has been
                ' overwritten by the product node that was just added.
                TV_Node_Grupa = TV.Nodes.Find(JK_CRC32_Oddaj("pR1_" & DataRow_Grupy.Item("GIDNumer")), True).FirstOrDefault.Nodes.Add(JK_CRC32_Oddaj("pR2_" & dr1.Item("Twr_TwrID")), dr1.Item("v_TwrKod"))

                TV_Node_Grupa.Tag = New Object() {"pR2", dr1, True}
                TV_Node_Grupa.ImageIndex = IIf(TV_Node_Grupa.Tag(0) = "pR1", 1, 0)
                TV_Node_Grupa.SelectedImageIndex = IIf(TV_Node_Grupa.Tag(0) = "pR1", 1, 0)
                TV_Node_Grupa.StateImageIndex = IIf(TV_Node_Grupa.Tag(0) = "pR1", 1, 0)
            Next
        Next

        ' DoEvents lets pending messages run between the sorts.
        TV.Sort()
        Application.DoEvents()

        ' Sorting the grid by key column in ascending order.
        DGV.Sort(DGV.Columns.Item(TV_Col_Key_Index), System.ComponentModel.ListSortDirection.Ascending)
        Application.DoEvents()

        ' The memory reduction is wrapped in debug status messages before and after it.
        Form_Status_Dodaj_Opis_Debug("#SRedukuj_Pamiec...")
        JK_Redukuj_Pamiec()
        Form_Status_Dodaj_Opis_Debug("#SRedukuj_Pamiec.")

        DGV.EndEdit()
        TV.ResumeLayout()

        SendMessage(DGV.Handle(), WM_SETREDRAW, True, 0)
        DGV.Refresh()
        ' Elapsed ticks (100 ns each) are formatted with space groups. 12345678 gives "12 345 678"
        ' after Trim removes the unused leading literal spaces.
        _Wykonano_W_Czasie = Format(Now.Ticks - t1, "### ### ### ### ##0").Trim

    End Sub

#End Region

#End Region

#Region " Odswież Status "

    ''' <summary>
    ''' Looks up status rows by _Key through the view's FindRows and copies four status fields from
    ''' the first match into _Row. When nothing matches, the row is left unchanged.
    ''' </summary>
    Private Function Odczytaj_Status(_Row As DataRowView, _Key As String) As DataRowView

        Dim Row_View As DataRowView() = pTab_Status_View.FindRows(_Key)

        If Row_View.Length > 0 Then
            If Row_View.Length > 1 Then
                oo()
            End If

            _Row.Row.Item("v_Status") = Row_View(0).Item("v_Status")
            _Row.Row.Item("v_Uwagi") = Row_View(0).Item("v_Uwagi")
            _Row.Row.Item("v_Wyprodukowano") = Row_View(0).Item("v_Wyprodukowano")
            _Row.Row.Item("v_StatusKody") = Row_View(0).Item("v_StatusKody")
            _Row.Row.EndEdit()
            ' AcceptChanges marks the copied values as unchanged, so they do not count as pending
            ' edits of the row.
            _Row.Row.AcceptChanges()
        Else
            oo()
        End If

        ' Returns the same DataRowView that was passed in.
        Return _Row
    End Function
#End Region

End Class
