' Sets up the tree-grid user control. It shows a loading label and reads label size, status lists
' and display options through JK_Rejestry. It runs the SQL setup routines and deletes the current
' user's rows from JK_DRADETRO_Kompletacja_Wydr. It then builds the grid and its row schema step
' by step: each grid column added to DGV gets a DataColumn in DGV_DataBase and a record in
' _Kolumny holding its header, name and final visibility. Saved column order and widths are read
' only at the end, after every column exists. Handlers, images and columns are added without
' checking for earlier ones, so the routine is meant to run once per control instance.
Imports JK_Bibliotekax_4
Imports JK_Bibliotekax_4.Module_JK_Funkcje

Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' _Blokada_Zmiany_Kolumn locks the layout when True: it disables the column settings menu item
    ''' and stops users from dragging columns into a new order. Both are applied near the end of
    ''' this method.
    ''' </summary>
    Public Sub DGV_TreeView_Init(ByVal _Blokada_Zmiany_Kolumn As Boolean)

        ' Filling the whole control lets the label cover the grid while the rest of this setup
        ' runs.
        Label_Ladowanie_Danych.Dock = DockStyle.Fill
        Label_Ladowanie_Danych.Visible = True

        ' DoEvents handles pending window messages, so the label is painted before the setting
        ' reads and SQL calls below block the UI thread.
        Application.DoEvents()

        '____________________________________________________________
        paperHeight = CInt(JK_Rejestry.Rejestr_Odczytaj("Wysokość etykiety (w calach * 100 -> 3 cale = 300)", False).ToString)

        '____________________________________________________________
        paperWidth = CInt(JK_Rejestry.Rejestr_Odczytaj("Szerokość etykiety (w calach * 100 -> 3 cale = 300)", False).ToString)

        '____________________________________________________________
        pStatusy_pR1 = JK_Rejestry.Rejestr_Odczytaj("Lista statusów dokumentu <status1;status2;status3>", False).ToString.Trim.Split(";"c)
        '____________________________________________________________
        pStatusy_pR2_3 = JK_Rejestry.Rejestr_Odczytaj("Lista statusów pozycji dokumentu / towarów / usług <status1;status2;status3>", False).ToString.Trim.Split(";"c)
        '____________________________________________________________
        pStatusy_pR_Atr = JK_Rejestry.Rejestr_Odczytaj("Lista statusów atrybutu <status1;status2;status3>", False).ToString.Trim.Split(";"c)

        '________________________________________________
        Module_JK_Tabele.Dodaj_Funkcje_SQL_JK_DostepneMagTwr("")

        '________________________________________________
        Dodaj_View()

        '________________________________________________
        Dodaj_Tabele()


        '________________________________________________
        Module_JK_Tabele.Tabela_WykonajPolecenie("delete from JK_DRADETRO_Kompletacja_Wydr where JK_DRADETRO_Kompletacja_Wydr_User = '" & My.User.Name.Replace("'", "''") & "'", False, 0)


        '___________________________________________________________
        'Inicjalizacja opcji wydruku
        Inicjuj_Drukuj_Opcje()


        '-----------------------------------------
        If True Then
            ' DoubleBuffered is a protected property of Control, so it can only be set from
            ' outside through reflection with the Instance and NonPublic flags. Turning it on
            ' makes the photo panel draw into an off-screen buffer, which cuts flicker when many
            ' thumbnails redraw. If GetProperty finds no such property it returns Nothing, and the
            ' SetValue on the next line would then throw.
            Dim aProp As Reflection.PropertyInfo = FlowLayoutPanel_Zdjecia.GetType().GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            aProp.SetValue(FlowLayoutPanel_Zdjecia, True, Nothing)

            ' The same reflection step for the grid. The grid is also drawn by the CellPainting
            ' handler attached below, and double buffering reduces flicker while scrolling.
            Dim aProp2 As Reflection.PropertyInfo = DGV.GetType().GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            aProp2.SetValue(DGV, True, Nothing)
        End If
        '-----------------------------------------

        '_______________________________
        For Each aColumn As DataGridViewColumn In DGV.Columns
            ' This loop reaches only the columns that already exist from the designer at this
            ' point. Every column added further down sets its own WrapMode, or leaves it at the
            ' default.
            aColumn.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            aColumn.DefaultCellStyle.ApplyStyle(aColumn.DefaultCellStyle)
        Next

        ' The resource images are kept in fields for later reuse. _Puste_32x32 is also the default
        ' image of the photo column created below.
        _Puste_32x32 = My.Resources.Resources.Puste_32x32
        _CheckBox_Checked_16x16 = My.Resources.Resources.CheckBox_Checked_16x16
        _CheckBox_UnChecked_16x16 = My.Resources.Resources.CheckBox_UnChecked_16x16

        ' The plus and minus images are stored next to the checkbox images.
        _Tree_Plus_32x32 = My.Resources.Resources.Tree_Plus_32x32
        _Tree_Minus_32x32 = My.Resources.Resources.Tree_Minus_32x32

        ' The comparison uses the trimmed, upper-cased value, so "tak", " Tak " and "TAK" all turn
        ' the photo column on. Any other value, including an empty one, turns it off. The second
        ' argument, "Tak", is the default passed to the read.
        _czy_Kolumna_FOTO = JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("Pokazuj kolumnę ze zdjęciami <Tak/Nie>", "Tak").ToString.Trim.ToUpper = "TAK"

        ' CInt needs a numeric string after trimming. A value such as "abc" raises
        ' InvalidCastException and stops the rest of this initialisation.
        _ID_Atr_FOTO = CInt(JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("ID atrybutu zdjęcia", "0").ToString.Trim)

        '________________________________________________________________________
        AddHandler Button_CheckAll.Click, AddressOf Button_CheckAllClick
        ' AddHandler adds a subscription each time it runs. If this method were called a second
        ' time, every click would run its handler twice.
        AddHandler Button_UnCheckAll.Click, AddressOf Button_UnCheckAllClick
        AddHandler Button_ReverseCheckAll.Click, AddressOf Button_ReverseCheckAllClick

        ' Expand and collapse get the same wiring as the check buttons.
        AddHandler Button_Expand.Click, AddressOf Button_ExpandClick
        AddHandler Button_Colapse.Click, AddressOf Button_ColapseClick

        '________________________________________________________________________
        AddHandler DGV.CellMouseClick, AddressOf DGV_CellMouseClick
        ' These grid events cover clicks, custom cell drawing and width changes. The handlers are
        ' attached before any column below is added, so they see the grid's later columns as well.
        AddHandler DGV.CellPainting, AddressOf DGV_CellPainting
        AddHandler DGV.ColumnWidthChanged, AddressOf DGV_ColumnWidthChanged

        '________________________________________________________________________
        AddHandler TSMI_ImageSize.SelectedIndexChanged, AddressOf ComboBox_ImageSize_SelectedIndexChanged
        ' Several menu items share the button handlers. For example, TSMI_Check and
        ' Button_CheckAll run the same Button_CheckAllClick.
        AddHandler TSMI_ExpandAll.Click, AddressOf Button_ExpandAll_Click
        AddHandler TSMI_Expand.Click, AddressOf Button_ExpandClick
        AddHandler TSMI_Colapse.Click, AddressOf Button_ColapseClick
        AddHandler TSMI_ColapseAll.Click, AddressOf Button_ColapseAll_Click
        AddHandler TSMI_Check.Click, AddressOf Button_CheckAllClick
        AddHandler TSMI_UnCheck.Click, AddressOf Button_UnCheckAllClick
        AddHandler TSMI_Check_Reverse.Click, AddressOf Button_ReverseCheckAllClick
        ' Refresh exists only as a menu item here; no button is wired to Button_Odswiez_Click in
        ' this method.
        AddHandler TSMI_Odswiez.Click, AddressOf Button_Odswiez_Click

        '___________________________________________________________________
        TreeView_ImageList.Images.Add("FLAGA_ZIELONA", My.Resources.Resources.FLAGA_ZIELONA_32x32)
        ' Each image is stored under a string key, so later code can fetch it by name, for example
        ' Images("FLAGA_NIEBIESKA"), instead of relying on its position.
        TreeView_ImageList.Images.Add("FLAGA_NIEBIESKA", My.Resources.Resources.FLAGA_NIEBIESKA_32x32)
        TreeView_ImageList.Images.Add("FLAGA_CZERWONA", My.Resources.Resources.FLAGA_CZERWONA_32x32)

        ' The combined keys hold separate pictures of their own; they are not built from the
        ' single-colour images at runtime.
        TreeView_ImageList.Images.Add("FLAGA_ZIELONA_NIEBIESKA", My.Resources.Resources.FLAGA_ZIELONA_NIEBIESKA_32x32)
        TreeView_ImageList.Images.Add("FLAGA_ZIELONA_CZERWONA", My.Resources.Resources.FLAGA_ZIELONA_CZERWONA_32x32)
        TreeView_ImageList.Images.Add("FLAGA_NIEBIESKA_CZERWONA", My.Resources.Resources.FLAGA_NIEBIESKA_CZERWONA_32x32)

        TreeView_ImageList.Images.Add("FLAGA_ZIELONA_NIEBIESKA_CZERWONA", My.Resources.Resources.FLAGA_ZIELONA_NIEBIESKA_CZERWONA_32x32)

        TreeView_ImageList.Images.Add("Atrybut", My.Resources.Atrybut_Towaru_32x32)
        TreeView_ImageList.Images.Add("Atrybut", My.Resources.Atrybut_Dokumentu_32x32)

        '___________________________________________________________________
        TV_Col_Tree_Index = DGV.Columns("Column_TreeView").Index
        ' The string indexer of DGV.Columns returns Nothing for an unknown name. A designer column
        ' renamed away from these names would make .Index throw a NullReferenceException here.
        TV_Col_Key_Index = DGV.Columns("Column_TreeView_Key_CRC").Index
        TV_Col_Key_Index_CRC = DGV.Columns("Column_TreeView_Key_CRC").Index

        '_________________________________________
        DGV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        '_________________________________________

        '___________________________________________________________________
        DGV.Columns(TV_Col_Tree_Index).Frozen = TreeView_Kolumna_Frozen
        '___________________________________________________________________

        '_________________________________________
        _Kolumny = New KolumnyClass
        '_________________________________________

        '____________________________________________
        DGV_DataBase.Columns.Clear()
        '_________________________________________________________________________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Double"), .ColumnName = "v_Flaga", .AllowDBNull = True})
        ' DGV_DataBase.Columns.Clear() runs just before these additions. A DataTable rejects a
        ' second column with a name it already has (DuplicateNameException), so the schema must
        ' start empty. Every DataColumn allows DBNull, so a row can be added with only some of its
        ' fields filled.
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Boolean"), .ColumnName = "v_Checked", .AllowDBNull = True})
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Boolean"), .ColumnName = "v_RowCheckBoxVisible", .AllowDBNull = True})

        ' Type.GetType resolves each core type from its full name, here System.Boolean and
        ' System.String.
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Boolean"), .ColumnName = "v_Expand", .AllowDBNull = True})
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "v_TreeText", .AllowDBNull = True})

        ' These two fields are Int32. Any value stored in them must lie between -2147483648 and
        ' 2147483647.
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Int32"), .ColumnName = "v_Parent_ID_CRC", .AllowDBNull = True})
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Int32"), .ColumnName = "v_ID_CRC", .AllowDBNull = True})

        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "v_Symbol", .AllowDBNull = True})
        ' v_Level is Int32, like the two fields above.
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Int32"), .ColumnName = "v_Level", .AllowDBNull = True})

        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "v_NodeKey", .AllowDBNull = True})
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "v_NodeFullPath", .AllowDBNull = True})

        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "v_Row_Typ", .AllowDBNull = True})

        ' Two more Boolean fields. As with all the others, they may be DBNull, so code reading
        ' them has to allow for a missing value as well as True and False.
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Boolean"), .ColumnName = "v_Towar", .AllowDBNull = True})
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Boolean"), .ColumnName = "v_Prosty", .AllowDBNull = True})

        ' v_TrEID is added to the schema just before DGV_Dodaj_Kolumne is called with that same
        ' name.
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Int32"), .ColumnName = "v_Top_TrnID", .AllowDBNull = True})
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Int32"), .ColumnName = "v_TrEID", .AllowDBNull = True})

        DGV_Dodaj_Kolumne("v_TrEID", "v_TrEID", "v_TrEID", DataGridViewContentAlignment.MiddleRight, "", True, New String() {"v_TrEID"})

        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "v_Top_NumerPelny", .AllowDBNull = True})
        ' v_Top_Data is typed DateTime, so a value assigned to it must convert to a date or the
        ' assignment raises.
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.DateTime"), .ColumnName = "v_Top_Data", .AllowDBNull = True})

        ' Unless the setting reads "TAK" (case and surrounding spaces ignored), the key columns
        ' and v_TrEID are hidden. Hidden columns keep their data; they are only not shown. A
        ' column named "v_TrEID" must exist by now, or the lookup returns Nothing and setting
        ' Visible throws.
        If Not (JK_Rejestry.Rejestr_Odczytaj("Czy w statusie pokazywać informacje techniczne <Tak/Nie>", False).ToString.Trim.ToUpper = "TAK") Then
            DGV.Columns(TV_Col_Key_Index).Visible = False
            DGV.Columns(TV_Col_Key_Index_CRC).Visible = False
            DGV.Columns("Column_TreeView_Key").Visible = False
            DGV.Columns("v_TrEID").Visible = False
        End If
        ' i holds the index returned by each Columns.Add call, and the following lines configure
        ' that new column through it.
        Dim i As Integer

        ' Each block follows the same pattern: add the grid column, bind it through
        ' DataPropertyName, set its format, make it read-only, store a Tag and take its visibility
        ' from saved settings. The block then records the column in _Kolumny and adds a DataColumn
        ' with the bound name, here v_DataDok. Format "d" is the current culture's short date
        ' pattern.
        i = DGV.Columns.Add("Column_Trn_DataDok", "Data dokumentu")
        DGV.Columns(i).DataPropertyName = "v_DataDok"
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        DGV.Columns(i).DefaultCellStyle.Format = "d"
        DGV.Columns(i).ReadOnly = True
        ' With Programmatic sort mode, clicking a header does not sort by itself. Any sorting, and
        ' any sort glyph, has to be done by code.
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        ' Tag stores an array of field names for the column. This block uses one name; some later
        ' blocks use two.
        DGV.Columns(i).Tag = New String() {"v_DataDok"}
        ' The setting key is built as grid name, column name and "_Visible". For a grid named DGV
        ' this gives "DGV_Column_Trn_DataDok_Visible" under "Ustawienia DGV", with default "1".
        ' Only the exact text "1" shows the column; "0", "Tak" or an empty value hide it.
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)

        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.DateTime"), .ColumnName = "v_DataDok", .AllowDBNull = True})

        ' The name column wraps its text, so long names grow the row height only when rows are
        ' sized to fit. AutoSizeRowsMode was set to None above.
        i = DGV.Columns.Add("Column_Nazwa", "Nazwa")
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        DGV.Columns(i).DataPropertyName = "v_Nazwa"
        DGV.Columns(i).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGV.Columns(i).ReadOnly = True
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        ' Tag lists two names here, DeA_Nazwa and v_Nazwa. The grid is bound only to v_Nazwa.
        DGV.Columns(i).Tag = New String() {"DeA_Nazwa", "v_Nazwa"}
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)

        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "v_Nazwa", .AllowDBNull = True})

        ' The code column is bound to v_TwrKod, while its Tag also names v_AtrKod.
        i = DGV.Columns.Add("Column_Kod", "Kod")
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        DGV.Columns(i).DataPropertyName = "v_TwrKod"
        DGV.Columns(i).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGV.Columns(i).ReadOnly = True
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        DGV.Columns(i).Tag = New String() {"v_AtrKod", "v_TwrKod"}
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)

        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "v_TwrKod", .AllowDBNull = True})


        ' "N4" shows four decimals with group separators, in the current culture's style. For
        ' example, 1234.5 shows as "1,234.5000" under en-US and as "1 234,5000" under pl-PL.
        i = DGV.Columns.Add("Column_Wymagane", "Wymagana ilość")
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        DGV.Columns(i).DefaultCellStyle.Format = "N4"
        DGV.Columns(i).DataPropertyName = "v_Wymagane"
        DGV.Columns(i).ReadOnly = True
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        DGV.Columns(i).Tag = New String() {"v_Wymagane"}
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)

        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Double"), .ColumnName = "v_Wymagane", .AllowDBNull = True})

        ' The same numeric layout as the required-quantity column, bound to v_IloscRec.
        i = DGV.Columns.Add("Column_Ilosc_Rec", "Ilość z rec.")
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        DGV.Columns(i).DefaultCellStyle.Format = "N4"
        DGV.Columns(i).DataPropertyName = "v_IloscRec"
        DGV.Columns(i).ReadOnly = True
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        DGV.Columns(i).Tag = New String() {"v_IloscRec"}
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)

        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Double"), .ColumnName = "v_IloscRec", .AllowDBNull = True})

        ' The DataColumn for v_JM is a String. A numeric format such as "N4" applies only to
        ' formattable values, so a string unit is shown as it is.
        i = DGV.Columns.Add("Column_JM", "JM")
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        DGV.Columns(i).DefaultCellStyle.Format = "N4"
        DGV.Columns(i).DataPropertyName = "v_JM"
        DGV.Columns(i).ReadOnly = True
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        DGV.Columns(i).Tag = New String() {"v_JM"}
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)

        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "v_JM", .AllowDBNull = True})

        ' An available-quantity column formatted like the other quantities, with four decimals.
        i = DGV.Columns.Add("Column_Dostepne", "Dostępna ilość")
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        DGV.Columns(i).DefaultCellStyle.Format = "N4"
        DGV.Columns(i).DataPropertyName = "v_Dostepne"
        DGV.Columns(i).ReadOnly = True
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        DGV.Columns(i).Tag = New String() {"v_Dostepne"}
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)

        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Double"), .ColumnName = "v_Dostepne", .AllowDBNull = True})

        ' The EAN column is a left-aligned string column that does not wrap. Long values are cut
        ' off at the cell edge.
        i = DGV.Columns.Add("Column_EAN", "EAN")
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        DGV.Columns(i).DataPropertyName = "v_EAN"
        DGV.Columns(i).ReadOnly = True
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        DGV.Columns(i).Tag = New String() {"v_EAN"}
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)

        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "v_EAN", .AllowDBNull = True})

        ' The catalogue number column wraps, like the name and code columns.
        i = DGV.Columns.Add("Column_NumerKat", "Nr katalogowy")
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        DGV.Columns(i).DataPropertyName = "v_NumerKat"
        DGV.Columns(i).ReadOnly = True
        DGV.Columns(i).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        DGV.Columns(i).Tag = New String() {"v_NumerKat"}
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)

        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "v_NumerKat", .AllowDBNull = True})

        ' An order-number column bound to v_NrZamowienia. Its values are strings.
        i = DGV.Columns.Add("Column_NrZamowienia", "Nr zamówienia")
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        DGV.Columns(i).DataPropertyName = "v_NrZamowienia"
        DGV.Columns(i).ReadOnly = True
        DGV.Columns(i).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        DGV.Columns(i).Tag = New String() {"v_NrZamowienia"}
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)

        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "v_NrZamowienia", .AllowDBNull = True})

        ' "N2" shows two decimals. For example, 12.345 shows as "12.35" under en-US, because the
        ' value is rounded for display only.
        i = DGV.Columns.Add("Column_WartoscZakupu", "Wartość")
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        DGV.Columns(i).DefaultCellStyle.Format = "N2"
        DGV.Columns(i).DataPropertyName = "v_WartoscZakupu"
        DGV.Columns(i).ReadOnly = True
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        ' Tag names v_WartoscZakupu and TwC_Wartosc. The grid binding uses only v_WartoscZakupu.
        DGV.Columns(i).Tag = New String() {"v_WartoscZakupu", "TwC_Wartosc"}
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)

        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Double"), .ColumnName = "v_WartoscZakupu", .AllowDBNull = True})

        ' A warehouse column. Like most columns here, it is read-only.
        i = DGV.Columns.Add("Column_Magazyn", "Magazyn")
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        DGV.Columns(i).DataPropertyName = "v_Magazyn"
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        DGV.Columns(i).ReadOnly = True
        DGV.Columns(i).Tag = New String() {"v_Magazyn"}
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)

        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "v_Magazyn", .AllowDBNull = True})

        ' The attribute value column is right-aligned and wraps.
        i = DGV.Columns.Add("Column_Atrybut", "Atrybut wartość")
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        DGV.Columns(i).DataPropertyName = "v_AtrWartosc"
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        DGV.Columns(i).ReadOnly = True
        DGV.Columns(i).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGV.Columns(i).Tag = New String() {"v_AtrWartosc"}
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)

        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "v_AtrWartosc", .AllowDBNull = True})


        ' An image column bound to v_FOTO, a Byte[] DataColumn. The DataGridView image cell turns
        ' bytes from the data source into a picture when it formats the cell.
        Dim aColumn_Img As New DataGridViewImageColumn
        aColumn_Img.Name = "Column_Foto"
        aColumn_Img.HeaderText = "Zdjęcie"

        ' This default image is shown in cells that have no value of their own. Zoom scales each
        ' picture to fit the cell while keeping its aspect ratio.
        aColumn_Img.Image = _Puste_32x32
        aColumn_Img.ImageLayout = DataGridViewImageCellLayout.Zoom

        i = DGV.Columns.Add(aColumn_Img)
        ' The index of the photo column is kept in DGV_Col_FOTO_Index, in addition to the column's
        ' name.
        DGV_Col_FOTO_Index = i
        DGV.Columns(i).ReadOnly = True
        '________________________________
        DGV.Columns(i).DataPropertyName = "v_FOTO"
        DGV.Columns(i).Tag = New String() {"v_FOTO"}
        ' The next assignment overwrites this value. The final visibility needs both the global
        ' photo option and the saved per-column setting. For example, if _czy_Kolumna_FOTO is True
        ' and the saved value is "0", the column is hidden; if _czy_Kolumna_FOTO is False, it is
        ' hidden whatever is saved.
        DGV.Columns(i).Visible = _czy_Kolumna_FOTO
        '________________________________

        '________________________________
        DGV.Columns(i).Visible = _czy_Kolumna_FOTO AndAlso IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)
        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Byte[]"), .ColumnName = "v_FOTO", .AllowDBNull = True})

        '_____________________________________________
        Dim aStatusList As New ArrayList

        ' The list starts with a single space, so the combo offers a blank choice before any real
        ' status.
        aStatusList.Add(" ")
        ' The three lists are added one after another, with duplicates and empty entries kept. For
        ' example, "A;B", "B;C" and an empty setting give " ", "A", "B", "B", "C", "". Splitting
        ' an empty string returns one empty element.
        aStatusList.AddRange(pStatusy_pR1)
        aStatusList.AddRange(pStatusy_pR2_3)
        aStatusList.AddRange(pStatusy_pR_Atr)
        '_____________________________________________

        '________________________________________________________________
        'DodajKombo statusu do dgv ze tree view
        Dim aColumn_Status As New DataGridViewComboBoxColumn
        aColumn_Status.DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        aColumn_Status.DataPropertyName = "v_Status"
        aColumn_Status.Name = "Column_Status"
        aColumn_Status.HeaderText = "Status"
        ' Status is one of the two columns here that users can edit; the other is the quantity
        ' column below.
        aColumn_Status.ReadOnly = False
        aColumn_Status.SortMode = DataGridViewColumnSortMode.Programmatic
        aColumn_Status.DefaultCellStyle.WrapMode = DataGridViewTriState.False
        ' With DisplayStyle Nothing, the cell looks like plain text until it is edited, and only
        ' then shows the drop-down.
        aColumn_Status.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
        aColumn_Status.FlatStyle = FlatStyle.Flat

        ' Any value in a combo cell must appear in this list. A value that is not there makes the
        ' grid raise its DataError event when the cell is formatted.
        aColumn_Status.DataSource = aStatusList
        '_______________________________
        aColumn_Status.Tag = New String() {"Status"}

        '_______________________________
        i = DGV.Columns.Add(aColumn_Status)
        ' Visibility comes from the saved setting, the same way as for the other columns.
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)
        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "Column_Status", .AllowDBNull = True})

        ' Status codes are centered and wrap, so a long list of codes spreads over several lines
        ' instead of being cut off.
        i = DGV.Columns.Add("Column_StatusKody", "Status kody")
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
        DGV.Columns(i).DataPropertyName = "v_StatusKody"
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        DGV.Columns(i).ReadOnly = True
        DGV.Columns(i).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGV.Columns(i).Tag = New String() {"v_StatusKody"}
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)
        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "Column_StatusKody", .AllowDBNull = True})


        ' The notes column is read-only here, unlike Status.
        i = DGV.Columns.Add("Column_Uwagi", "Uwagi")
        DGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        DGV.Columns(i).DataPropertyName = "v_Uwagi"
        DGV.Columns(i).ReadOnly = True
        DGV.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        DGV.Columns(i).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGV.Columns(i).Tag = New String() {"v_Uwagi"}
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)

        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.String"), .ColumnName = "Column_Uwagi", .AllowDBNull = True})
        '_____________________________________________

        '_________________________________________________________________
        'Zmieniony typ numeric up down - wyprodukowano
        Dim aColumn_WYP As New JK_DGV_NUD_Column

        ' Alignment is set twice in this block. The later TopRight assignment is the one that
        ' stays.
        aColumn_WYP.DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        aColumn_WYP.DataPropertyName = "v_Wyprodukowano"
        aColumn_WYP.Name = "Column_Wyprodukowano"
        aColumn_WYP.HeaderText = "Wyprodukowano"
        aColumn_WYP.ReadOnly = False
        aColumn_WYP.SortMode = DataGridViewColumnSortMode.Programmatic
        aColumn_WYP.DefaultCellStyle.WrapMode = DataGridViewTriState.False
        aColumn_WYP.DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

        ' The display format shows four decimals, while DecimalPlaces is set to 2 on this custom
        ' column. For example, 12.5 is displayed as "12.5000".
        aColumn_WYP.DefaultCellStyle.Format = "N4"

        ' The column is given the range 0 to 10000000.
        aColumn_WYP.Maximum = 10000000
        aColumn_WYP.Minimum = 0
        aColumn_WYP.DecimalPlaces = 2
        '________________________________
        aColumn_WYP.Tag = New String() {"v_Wyprodukowano"}

        '________________________________
        i = DGV.Columns.Add(aColumn_WYP)
        ' The last column added, with visibility from saved settings like the rest.
        DGV.Columns(i).Visible = IIf(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", DGV.Name & "_" & DGV.Columns(i).Name & "_Visible", "1").ToString = "1", True, False)
        '_____________________________________________
        _Kolumny.AddNew(New KolumnyClass.Kolumna With {.HeaderText = DGV.Columns(i).HeaderText,
                                                       .Name = DGV.Columns(i).Name,
                                                       .Visible = DGV.Columns(i).Visible})
        '_____________________________________________
        DGV_DataBase.Columns.Add(New DataColumn With {.DataType = Type.GetType("System.Double"), .ColumnName = "Column_Wyprodukowano", .AllowDBNull = True})

        ' Assigning a ScrollBar Value outside its Minimum to Maximum range raises
        ' ArgumentOutOfRangeException. The default "20" must therefore fit the bar's range, and so
        ' must any saved value.
        HScrollBar_Zdjecia.Value = CInt(JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("Ustawienie powiększenia podglądu zdjęć", "20").ToString.Trim)

        ' The setting is split on '^' instead of ';'. For example, "a^b" gives the array
        ' {"a","b"}, and an empty setting gives one empty element.
        Oczyszczanie_TrN_NumerObcy = JK_Rejestry.Rejestr_Odczytaj("Oczyszczanie numeru obcego (numer zamówienia:^nr zam.^zamówienie id^...)", False).ToString.Trim.Split("^"c)


        '______________________________________________________________________________________________________________________________________________
        JK_Bibliotekax_4.JK_Funkcje_DGV.JK_DGV_Init(DGV)
        '______________________________________________________________________________________________________________________________________________


        TSMI_AutomatycznaWysokoscWierszy.Checked = IIf(JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("JK_Formant_DGV_TreeView.AutomatycznaWysokoscWierszy", "0").ToString.Trim = "1", True, False)
        ' Saved column widths are read here and read again at the end, after the saved display
        ' order is applied.
        JK_Bibliotekax_4.JK_Funkcje_DGV.JK_Funkcje_DGV_Columns_Width_Read(DGV)
        TSMI_CieniujWiersze.Checked = IIf(JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("JK_Formant_DGV_TreeView.CieniujWiersze", "1").ToString.Trim = "1", True, False)
        ' The field copies the menu check, so later code can read CieniujWiersze without going
        ' back to the menu item.
        CieniujWiersze = TSMI_CieniujWiersze.Checked

        ' Each option on these lines is stored as "1" or "0". Only an exact "1" after trimming
        ' checks the item.
        TSMI_Podglad_FOTO.Checked = IIf(JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("JK_Formant_DGV_TreeView.Podglad_FOTO", "1").ToString.Trim = "1", True, False)

        ' When the preview option is off, the second panel is collapsed, hiding the photo preview
        ' area.
        SplitContainer1.Panel2Collapsed = Not TSMI_Podglad_FOTO.Checked

        TSMI_ImageAlign.Checked = IIf(JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("JK_Formant_DGV_TreeView.ImageAlign", "0").ToString.Trim = "1", True, False)
        ' ImageAlignLeft copies the menu check in the same way.
        ImageAlignLeft = TSMI_ImageAlign.Checked
        ' ComboBox_ImageSize_SelectedIndexChanged was attached above, so changing the index here
        ' runs that handler during initialisation. The saved number must be a valid item index, or
        ' SelectedIndex raises ArgumentOutOfRangeException.
        TSMI_ImageSize.SelectedIndex = CInt(JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("JK_Formant_DGV_TreeView.ImageSize", "0"))

        TSMI_AtrDok.Checked = IIf(JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("JK_Formant_DGV_TreeView.Pokazuj_Atrybuty_Dokumentu", "1").ToString.Trim = "1", True, False)
        ' Each of the three attribute options is mirrored into its own field.
        Pokazuj_Atrybuty_Dokumentu = TSMI_AtrDok.Checked

        TSMI_AtrPoz.Checked = IIf(JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("JK_Formant_DGV_TreeView.Pokazuj_Atrybuty_Pozycji", "1").ToString.Trim = "1", True, False)
        Pokazuj_Atrybuty_Pozycji = TSMI_AtrPoz.Checked

        TSMI_AtrTwr.Checked = IIf(JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("JK_Formant_DGV_TreeView.Pokazuj_Atrybuty_Towaru", "1").ToString.Trim = "1", True, False)
        Pokazuj_Atrybuty_Towaru = TSMI_AtrTwr.Checked

        ' When the production setting reads "TAK", attribute grouping is forced off and the menu
        ' item is disabled, so users cannot turn it on. Otherwise the saved choice is used.
        If JK_Rejestry.Rejestr_Odczytaj("Czy produkcja oparta o atrybuty <Tak/Nie>", False).ToString.Trim.ToUpper = "TAK" Then
            TSMI_GrupujAtrybuty.Enabled = False
            TSMI_GrupujAtrybuty.Checked = False
        Else
            TSMI_GrupujAtrybuty.Checked = IIf(JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("JK_Formant_DGV_TreeView.GrupujAtrybuty", "0").ToString.Trim = "1", True, False)
            GrupujAtrybuty = TSMI_GrupujAtrybuty.Checked
        End If

        ' This follows the same Tak/Nie comparison as the other yes/no settings.
        _pokazywac_zdjecia_zapisane_w_folderze = JK_Rejestry.Rejestr_Odczytaj("Czy pokazywać zdjęcia zapisane w folderze <Tak/Nie>", False).ToString.Trim.ToUpper = "TAK"
        ' The folder path is trimmed and then passed through JK_LastChar with a backslash
        ' argument.
        _Path_To_Foto = JK_Bibliotekax_4.Module_JK_Funkcje.JK_LastChar(JK_Rejestry.Rejestr_Odczytaj("Ścieżka do folderu zdjęć", False).ToString.Trim, "\")

        ' Locking disables the column settings menu item.
        TSMI_UstawieniaDGV.Enabled = Not _Blokada_Zmiany_Kolumn

        ' Locking also stops drag-reordering of columns in the grid.
        DGV.AllowUserToOrderColumns = Not _Blokada_Zmiany_Kolumn

        ' Saved display order can only be applied once every column has been added, because a
        ' saved position may refer to any of them. Widths are read again after the reordering.
        JK_Bibliotekax_4.JK_Funkcje_DGV.JK_Funkcje_DGV_Columns_DisplayIndex_Read(DGV)
        JK_Bibliotekax_4.JK_Funkcje_DGV.JK_Funkcje_DGV_Columns_Width_Read(DGV)

        ' CInt needs a numeric value after trimming. A missing or non-numeric setting raises
        ' InvalidCastException here, at the very end of initialisation.
        Produkcja_Atrybuty_ID_Atrybutu_Towaru = CInt(JK_Rejestry.Rejestr_Odczytaj("ID atrybutu towaru wskazującego, że towar podlega produkcji opartej o atrybuty (musi mieć wartość TAK)", False).ToString.Trim)


    End Sub


End Class
