Partial Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl

    'UWAGA: następująca procedura jest wymagana przez Projektanta formularzy systemu Windows
    'Możesz to modyfikować, używając Projektanta formularzy systemu Windows. 
    'Nie należy z nią modyfikować, używając edytora kodu.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JK_Formant_DGV_TreeView))
        Me.TV = New System.Windows.Forms.TreeView()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.Column_TreeView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_TreeView_Key = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_TreeView_Key_CRC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip_DGV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMI_Rozwin1Poziom = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Expand = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_ExpandAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Colapse = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_ColapseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_Check = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_UnCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Check_Reverse = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_CtrlC = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_Odswiez = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_UstawieniaDGV = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_ImageSize = New System.Windows.Forms.ToolStripComboBox()
        Me.TSMI_AutomatycznaWysokoscWierszy = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_ImageAlign = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Podglad_FOTO = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_CieniujWiersze = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_UkryjKolumne = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_ListaDostępnychKolumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_PokazWszystkieKolumny = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_AtrDok = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_AtrPoz = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_AtrTwr = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_GrupujAtrybuty = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_Zdjecia = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Zdjecia_PobierzTeraz = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Zdjecia_ZatrzymajPobieranie = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Zdjecia_UruchomPobieranie = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HScrollBar_Zdjecia = New System.Windows.Forms.HScrollBar()
        Me.Button_Szukaj = New System.Windows.Forms.Button()
        Me.Button_FiltrujKasuj = New System.Windows.Forms.Button()
        Me.Button_Filtruj = New System.Windows.Forms.Button()
        Me.Button_Drukuj_Opcje = New System.Windows.Forms.Button()
        Me.CMS_DrukujOpcje = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Button_Drukuj = New System.Windows.Forms.Button()
        Me.Button_Expand = New System.Windows.Forms.Button()
        Me.Button_Colapse = New System.Windows.Forms.Button()
        Me.Button_UnCheckAll = New System.Windows.Forms.Button()
        Me.Button_CheckAll = New System.Windows.Forms.Button()
        Me.Button_ReverseCheckAll = New System.Windows.Forms.Button()
        Me.Button_ColapseAll = New System.Windows.Forms.Button()
        Me.Button_ExpandAll = New System.Windows.Forms.Button()
        Me.Button_Odswiez = New System.Windows.Forms.Button()
        Me.Button_Wyprodukowano = New System.Windows.Forms.Button()
        Me.Label_Ladowanie_Danych = New System.Windows.Forms.Label()
        Me.CheckBox_ZaznaczajWglab = New System.Windows.Forms.CheckBox()
        Me.TextBox_Szukaj = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel_Zdjecia = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel_PrzyciskiDGVTree = New System.Windows.Forms.Panel()
        Me.GroupBox_Szukaj = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_RO = New System.Windows.Forms.CheckBox()
        Me.CheckBox_TZ = New System.Windows.Forms.CheckBox()
        Me.TextBox_Filtruj = New System.Windows.Forms.TextBox()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_DGV.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_PrzyciskiDGVTree.SuspendLayout()
        Me.GroupBox_Szukaj.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TV
        '
        Me.TV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TV.CheckBoxes = True
        Me.TV.Location = New System.Drawing.Point(219, 0)
        Me.TV.Name = "TV"
        Me.TV.Size = New System.Drawing.Size(139, 316)
        Me.TV.TabIndex = 103
        '
        'DGV
        '
        Me.DGV.AllowDrop = True
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToOrderColumns = True
        Me.DGV.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.DGV.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_TreeView, Me.Column_TreeView_Key, Me.Column_TreeView_Key_CRC})
        Me.DGV.ContextMenuStrip = Me.ContextMenuStrip_DGV
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV.Location = New System.Drawing.Point(0, 0)
        Me.DGV.MultiSelect = False
        Me.DGV.Name = "DGV"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DGV.RowHeadersVisible = False
        Me.DGV.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Orange
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.Size = New System.Drawing.Size(648, 316)
        Me.DGV.TabIndex = 102
        '
        'Column_TreeView
        '
        Me.Column_TreeView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_TreeView.HeaderText = ""
        Me.Column_TreeView.Name = "Column_TreeView"
        Me.Column_TreeView.ReadOnly = True
        Me.Column_TreeView.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Column_TreeView_Key
        '
        Me.Column_TreeView_Key.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_TreeView_Key.HeaderText = "Column_TreeView_Key"
        Me.Column_TreeView_Key.Name = "Column_TreeView_Key"
        Me.Column_TreeView_Key.ReadOnly = True
        Me.Column_TreeView_Key.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Column_TreeView_Key_CRC
        '
        Me.Column_TreeView_Key_CRC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column_TreeView_Key_CRC.HeaderText = "Column_TreeView_Key_CRC"
        Me.Column_TreeView_Key_CRC.Name = "Column_TreeView_Key_CRC"
        Me.Column_TreeView_Key_CRC.ReadOnly = True
        Me.Column_TreeView_Key_CRC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'ContextMenuStrip_DGV
        '
        Me.ContextMenuStrip_DGV.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_Rozwin1Poziom, Me.TSMI_Expand, Me.TSMI_ExpandAll, Me.TSMI_Colapse, Me.TSMI_ColapseAll, Me.ToolStripSeparator2, Me.TSMI_Check, Me.TSMI_UnCheck, Me.TSMI_Check_Reverse, Me.ToolStripSeparator6, Me.TSMI_CtrlC, Me.ToolStripSeparator4, Me.TSMI_Odswiez, Me.ToolStripSeparator5, Me.TSMI_UstawieniaDGV, Me.ToolStripSeparator7, Me.TSMI_Zdjecia})
        Me.ContextMenuStrip_DGV.Name = "ContextMenuStrip_DGV"
        Me.ContextMenuStrip_DGV.Size = New System.Drawing.Size(312, 298)
        '
        'TSMI_Rozwin1Poziom
        '
        Me.TSMI_Rozwin1Poziom.Image = CType(resources.GetObject("TSMI_Rozwin1Poziom.Image"), System.Drawing.Image)
        Me.TSMI_Rozwin1Poziom.Name = "TSMI_Rozwin1Poziom"
        Me.TSMI_Rozwin1Poziom.Size = New System.Drawing.Size(311, 22)
        Me.TSMI_Rozwin1Poziom.Text = "Rozwin 1 poziom"
        '
        'TSMI_Expand
        '
        Me.TSMI_Expand.Image = CType(resources.GetObject("TSMI_Expand.Image"), System.Drawing.Image)
        Me.TSMI_Expand.Name = "TSMI_Expand"
        Me.TSMI_Expand.Size = New System.Drawing.Size(311, 22)
        Me.TSMI_Expand.Text = "Rozwiń bieżący"
        '
        'TSMI_ExpandAll
        '
        Me.TSMI_ExpandAll.Image = CType(resources.GetObject("TSMI_ExpandAll.Image"), System.Drawing.Image)
        Me.TSMI_ExpandAll.Name = "TSMI_ExpandAll"
        Me.TSMI_ExpandAll.Size = New System.Drawing.Size(311, 22)
        Me.TSMI_ExpandAll.Text = "Rozwiń wszystkie"
        '
        'TSMI_Colapse
        '
        Me.TSMI_Colapse.Image = CType(resources.GetObject("TSMI_Colapse.Image"), System.Drawing.Image)
        Me.TSMI_Colapse.Name = "TSMI_Colapse"
        Me.TSMI_Colapse.Size = New System.Drawing.Size(311, 22)
        Me.TSMI_Colapse.Text = "Zwiń bieżący"
        '
        'TSMI_ColapseAll
        '
        Me.TSMI_ColapseAll.Image = CType(resources.GetObject("TSMI_ColapseAll.Image"), System.Drawing.Image)
        Me.TSMI_ColapseAll.Name = "TSMI_ColapseAll"
        Me.TSMI_ColapseAll.Size = New System.Drawing.Size(311, 22)
        Me.TSMI_ColapseAll.Text = "Zwiń wszystkie"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(308, 6)
        '
        'TSMI_Check
        '
        Me.TSMI_Check.Image = CType(resources.GetObject("TSMI_Check.Image"), System.Drawing.Image)
        Me.TSMI_Check.Name = "TSMI_Check"
        Me.TSMI_Check.Size = New System.Drawing.Size(311, 22)
        Me.TSMI_Check.Text = "Zaznacz wszystkie (włącznie ze zwiniętymi)"
        '
        'TSMI_UnCheck
        '
        Me.TSMI_UnCheck.Image = CType(resources.GetObject("TSMI_UnCheck.Image"), System.Drawing.Image)
        Me.TSMI_UnCheck.Name = "TSMI_UnCheck"
        Me.TSMI_UnCheck.Size = New System.Drawing.Size(311, 22)
        Me.TSMI_UnCheck.Text = "Odznacz wszystkie (włącznie ze zwiniętymi)"
        '
        'TSMI_Check_Reverse
        '
        Me.TSMI_Check_Reverse.Image = CType(resources.GetObject("TSMI_Check_Reverse.Image"), System.Drawing.Image)
        Me.TSMI_Check_Reverse.Name = "TSMI_Check_Reverse"
        Me.TSMI_Check_Reverse.Size = New System.Drawing.Size(311, 22)
        Me.TSMI_Check_Reverse.Text = "Odwróć zaznaczenie (włącznie ze zwiniętymi)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(308, 6)
        '
        'TSMI_CtrlC
        '
        Me.TSMI_CtrlC.Image = CType(resources.GetObject("TSMI_CtrlC.Image"), System.Drawing.Image)
        Me.TSMI_CtrlC.Name = "TSMI_CtrlC"
        Me.TSMI_CtrlC.Size = New System.Drawing.Size(311, 22)
        Me.TSMI_CtrlC.Text = "Kopiuj wartość komórki do schowka"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(308, 6)
        '
        'TSMI_Odswiez
        '
        Me.TSMI_Odswiez.Image = CType(resources.GetObject("TSMI_Odswiez.Image"), System.Drawing.Image)
        Me.TSMI_Odswiez.Name = "TSMI_Odswiez"
        Me.TSMI_Odswiez.Size = New System.Drawing.Size(311, 22)
        Me.TSMI_Odswiez.Text = "Odśwież dane"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(308, 6)
        '
        'TSMI_UstawieniaDGV
        '
        Me.TSMI_UstawieniaDGV.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_ImageSize, Me.TSMI_AutomatycznaWysokoscWierszy, Me.TSMI_ImageAlign, Me.TSMI_Podglad_FOTO, Me.TSMI_CieniujWiersze, Me.ToolStripSeparator3, Me.TSMI_UkryjKolumne, Me.TSMI_ListaDostępnychKolumn, Me.TSMI_PokazWszystkieKolumny, Me.ToolStripSeparator1, Me.TSMI_AtrDok, Me.TSMI_AtrPoz, Me.TSMI_AtrTwr, Me.TSMI_GrupujAtrybuty})
        Me.TSMI_UstawieniaDGV.Name = "TSMI_UstawieniaDGV"
        Me.TSMI_UstawieniaDGV.Size = New System.Drawing.Size(311, 22)
        Me.TSMI_UstawieniaDGV.Text = "Ustawienia widoku"
        '
        'TSMI_ImageSize
        '
        Me.TSMI_ImageSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TSMI_ImageSize.DropDownWidth = 150
        Me.TSMI_ImageSize.Items.AddRange(New Object() {"Wielkość ikon 16x16", "Wielkość ikon 24x24", "Wielkość ikon 32x32"})
        Me.TSMI_ImageSize.Name = "TSMI_ImageSize"
        Me.TSMI_ImageSize.Size = New System.Drawing.Size(150, 23)
        '
        'TSMI_AutomatycznaWysokoscWierszy
        '
        Me.TSMI_AutomatycznaWysokoscWierszy.CheckOnClick = True
        Me.TSMI_AutomatycznaWysokoscWierszy.Name = "TSMI_AutomatycznaWysokoscWierszy"
        Me.TSMI_AutomatycznaWysokoscWierszy.Size = New System.Drawing.Size(246, 22)
        Me.TSMI_AutomatycznaWysokoscWierszy.Text = "Automatyczna wysokość wierszy"
        '
        'TSMI_ImageAlign
        '
        Me.TSMI_ImageAlign.Checked = True
        Me.TSMI_ImageAlign.CheckOnClick = True
        Me.TSMI_ImageAlign.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TSMI_ImageAlign.Name = "TSMI_ImageAlign"
        Me.TSMI_ImageAlign.Size = New System.Drawing.Size(246, 22)
        Me.TSMI_ImageAlign.Text = "Dosuń ikony do lewej"
        '
        'TSMI_Podglad_FOTO
        '
        Me.TSMI_Podglad_FOTO.Checked = True
        Me.TSMI_Podglad_FOTO.CheckOnClick = True
        Me.TSMI_Podglad_FOTO.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TSMI_Podglad_FOTO.Name = "TSMI_Podglad_FOTO"
        Me.TSMI_Podglad_FOTO.Size = New System.Drawing.Size(246, 22)
        Me.TSMI_Podglad_FOTO.Text = "Podgląd zdjęcia"
        '
        'TSMI_CieniujWiersze
        '
        Me.TSMI_CieniujWiersze.Checked = True
        Me.TSMI_CieniujWiersze.CheckOnClick = True
        Me.TSMI_CieniujWiersze.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TSMI_CieniujWiersze.Name = "TSMI_CieniujWiersze"
        Me.TSMI_CieniujWiersze.Size = New System.Drawing.Size(246, 22)
        Me.TSMI_CieniujWiersze.Text = "Cieniuj wiersze"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(243, 6)
        '
        'TSMI_UkryjKolumne
        '
        Me.TSMI_UkryjKolumne.Name = "TSMI_UkryjKolumne"
        Me.TSMI_UkryjKolumne.Size = New System.Drawing.Size(246, 22)
        Me.TSMI_UkryjKolumne.Text = "Ukryj kolumnę"
        '
        'TSMI_ListaDostępnychKolumn
        '
        Me.TSMI_ListaDostępnychKolumn.Name = "TSMI_ListaDostępnychKolumn"
        Me.TSMI_ListaDostępnychKolumn.Size = New System.Drawing.Size(246, 22)
        Me.TSMI_ListaDostępnychKolumn.Text = "Pokaż kolumnę"
        '
        'TSMI_PokazWszystkieKolumny
        '
        Me.TSMI_PokazWszystkieKolumny.Name = "TSMI_PokazWszystkieKolumny"
        Me.TSMI_PokazWszystkieKolumny.Size = New System.Drawing.Size(246, 22)
        Me.TSMI_PokazWszystkieKolumny.Text = "Pokaż wszystkie kolumny"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(243, 6)
        '
        'TSMI_AtrDok
        '
        Me.TSMI_AtrDok.Checked = True
        Me.TSMI_AtrDok.CheckOnClick = True
        Me.TSMI_AtrDok.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TSMI_AtrDok.Name = "TSMI_AtrDok"
        Me.TSMI_AtrDok.Size = New System.Drawing.Size(246, 22)
        Me.TSMI_AtrDok.Text = "Pokaż Atrybuty dokumentu"
        '
        'TSMI_AtrPoz
        '
        Me.TSMI_AtrPoz.Checked = True
        Me.TSMI_AtrPoz.CheckOnClick = True
        Me.TSMI_AtrPoz.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TSMI_AtrPoz.Name = "TSMI_AtrPoz"
        Me.TSMI_AtrPoz.Size = New System.Drawing.Size(246, 22)
        Me.TSMI_AtrPoz.Text = "Pokaż Atrybuty pozycji"
        '
        'TSMI_AtrTwr
        '
        Me.TSMI_AtrTwr.Checked = True
        Me.TSMI_AtrTwr.CheckOnClick = True
        Me.TSMI_AtrTwr.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TSMI_AtrTwr.Name = "TSMI_AtrTwr"
        Me.TSMI_AtrTwr.Size = New System.Drawing.Size(246, 22)
        Me.TSMI_AtrTwr.Text = "Pokaż Atrybuty towaru"
        '
        'TSMI_GrupujAtrybuty
        '
        Me.TSMI_GrupujAtrybuty.CheckOnClick = True
        Me.TSMI_GrupujAtrybuty.Name = "TSMI_GrupujAtrybuty"
        Me.TSMI_GrupujAtrybuty.Size = New System.Drawing.Size(246, 22)
        Me.TSMI_GrupujAtrybuty.Text = "Grupuj Atrybuty do jednej lini"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(308, 6)
        '
        'TSMI_Zdjecia
        '
        Me.TSMI_Zdjecia.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_Zdjecia_PobierzTeraz, Me.TSMI_Zdjecia_ZatrzymajPobieranie, Me.TSMI_Zdjecia_UruchomPobieranie})
        Me.TSMI_Zdjecia.Enabled = False
        Me.TSMI_Zdjecia.Name = "TSMI_Zdjecia"
        Me.TSMI_Zdjecia.Size = New System.Drawing.Size(311, 22)
        Me.TSMI_Zdjecia.Text = "Zdjęcia"
        '
        'TSMI_Zdjecia_PobierzTeraz
        '
        Me.TSMI_Zdjecia_PobierzTeraz.Name = "TSMI_Zdjecia_PobierzTeraz"
        Me.TSMI_Zdjecia_PobierzTeraz.Size = New System.Drawing.Size(185, 22)
        Me.TSMI_Zdjecia_PobierzTeraz.Text = "Pobierz teraz"
        '
        'TSMI_Zdjecia_ZatrzymajPobieranie
        '
        Me.TSMI_Zdjecia_ZatrzymajPobieranie.Name = "TSMI_Zdjecia_ZatrzymajPobieranie"
        Me.TSMI_Zdjecia_ZatrzymajPobieranie.Size = New System.Drawing.Size(185, 22)
        Me.TSMI_Zdjecia_ZatrzymajPobieranie.Text = "Zatrzymaj pobieranie"
        '
        'TSMI_Zdjecia_UruchomPobieranie
        '
        Me.TSMI_Zdjecia_UruchomPobieranie.Name = "TSMI_Zdjecia_UruchomPobieranie"
        Me.TSMI_Zdjecia_UruchomPobieranie.Size = New System.Drawing.Size(185, 22)
        Me.TSMI_Zdjecia_UruchomPobieranie.Text = "Uruchom pobieranie"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ICO_Info_32x32x32bit.ICO")
        Me.ImageList1.Images.SetKeyName(1, "ICO_Uwaga_32x32x32bit.ICO")
        Me.ImageList1.Images.SetKeyName(2, "ZAPISZ_OK.ico")
        '
        'HScrollBar_Zdjecia
        '
        Me.HScrollBar_Zdjecia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HScrollBar_Zdjecia.Location = New System.Drawing.Point(40, 0)
        Me.HScrollBar_Zdjecia.Minimum = 20
        Me.HScrollBar_Zdjecia.Name = "HScrollBar_Zdjecia"
        Me.HScrollBar_Zdjecia.Size = New System.Drawing.Size(149, 16)
        Me.HScrollBar_Zdjecia.SmallChange = 10
        Me.HScrollBar_Zdjecia.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.HScrollBar_Zdjecia, "Zmiana wielkości podglądu zdjęć")
        Me.HScrollBar_Zdjecia.Value = 20
        '
        'Button_Szukaj
        '
        Me.Button_Szukaj.BackgroundImage = CType(resources.GetObject("Button_Szukaj.BackgroundImage"), System.Drawing.Image)
        Me.Button_Szukaj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Szukaj.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Szukaj.Image = My.Resources.Resources.ICO_Szukaj_Formatka_32x32x32bit
        Me.Button_Szukaj.Location = New System.Drawing.Point(284, 7)
        Me.Button_Szukaj.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_Szukaj.Name = "Button_Szukaj"
        Me.Button_Szukaj.Size = New System.Drawing.Size(40, 40)
        Me.Button_Szukaj.TabIndex = 116
        Me.Button_Szukaj.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button_Szukaj, "Wyszukaj")
        Me.Button_Szukaj.UseVisualStyleBackColor = True
        '
        'Button_FiltrujKasuj
        '
        Me.Button_FiltrujKasuj.BackgroundImage = CType(resources.GetObject("Button_FiltrujKasuj.BackgroundImage"), System.Drawing.Image)
        Me.Button_FiltrujKasuj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_FiltrujKasuj.Image = CType(resources.GetObject("Button_FiltrujKasuj.Image"), System.Drawing.Image)
        Me.Button_FiltrujKasuj.Location = New System.Drawing.Point(284, 8)
        Me.Button_FiltrujKasuj.Name = "Button_FiltrujKasuj"
        Me.Button_FiltrujKasuj.Size = New System.Drawing.Size(40, 40)
        Me.Button_FiltrujKasuj.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me.Button_FiltrujKasuj, "Kasuj filtr")
        Me.Button_FiltrujKasuj.UseVisualStyleBackColor = True
        '
        'Button_Filtruj
        '
        Me.Button_Filtruj.BackgroundImage = CType(resources.GetObject("Button_Filtruj.BackgroundImage"), System.Drawing.Image)
        Me.Button_Filtruj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Filtruj.Image = CType(resources.GetObject("Button_Filtruj.Image"), System.Drawing.Image)
        Me.Button_Filtruj.Location = New System.Drawing.Point(238, 8)
        Me.Button_Filtruj.Name = "Button_Filtruj"
        Me.Button_Filtruj.Size = New System.Drawing.Size(40, 40)
        Me.Button_Filtruj.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.Button_Filtruj, "Filtruj")
        Me.Button_Filtruj.UseVisualStyleBackColor = True
        '
        'Button_Drukuj_Opcje
        '
        Me.Button_Drukuj_Opcje.BackgroundImage = CType(resources.GetObject("Button_Drukuj_Opcje.BackgroundImage"), System.Drawing.Image)
        Me.Button_Drukuj_Opcje.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Drukuj_Opcje.ContextMenuStrip = Me.CMS_DrukujOpcje
        Me.Button_Drukuj_Opcje.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Drukuj_Opcje.Image = CType(resources.GetObject("Button_Drukuj_Opcje.Image"), System.Drawing.Image)
        Me.Button_Drukuj_Opcje.Location = New System.Drawing.Point(296, 49)
        Me.Button_Drukuj_Opcje.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.Button_Drukuj_Opcje.Name = "Button_Drukuj_Opcje"
        Me.Button_Drukuj_Opcje.Size = New System.Drawing.Size(18, 40)
        Me.Button_Drukuj_Opcje.TabIndex = 119
        Me.Button_Drukuj_Opcje.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button_Drukuj_Opcje, "Wyszukaj")
        Me.Button_Drukuj_Opcje.UseVisualStyleBackColor = True
        '
        'CMS_DrukujOpcje
        '
        Me.CMS_DrukujOpcje.Name = "CMS_DrukujOpcje"
        Me.CMS_DrukujOpcje.Size = New System.Drawing.Size(61, 4)
        '
        'Button_Drukuj
        '
        Me.Button_Drukuj.BackgroundImage = CType(resources.GetObject("Button_Drukuj.BackgroundImage"), System.Drawing.Image)
        Me.Button_Drukuj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Drukuj.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Drukuj.Image = CType(resources.GetObject("Button_Drukuj.Image"), System.Drawing.Image)
        Me.Button_Drukuj.Location = New System.Drawing.Point(256, 49)
        Me.Button_Drukuj.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_Drukuj.Name = "Button_Drukuj"
        Me.Button_Drukuj.Size = New System.Drawing.Size(40, 40)
        Me.Button_Drukuj.TabIndex = 118
        Me.Button_Drukuj.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button_Drukuj, "Wyszukaj")
        Me.Button_Drukuj.UseVisualStyleBackColor = True
        '
        'Button_Expand
        '
        Me.Button_Expand.BackgroundImage = CType(resources.GetObject("Button_Expand.BackgroundImage"), System.Drawing.Image)
        Me.Button_Expand.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Expand.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Expand.Image = CType(resources.GetObject("Button_Expand.Image"), System.Drawing.Image)
        Me.Button_Expand.Location = New System.Drawing.Point(3, 49)
        Me.Button_Expand.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_Expand.Name = "Button_Expand"
        Me.Button_Expand.Size = New System.Drawing.Size(40, 40)
        Me.Button_Expand.TabIndex = 112
        Me.Button_Expand.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button_Expand, "Rozwiń bieżący")
        Me.Button_Expand.UseVisualStyleBackColor = True
        '
        'Button_Colapse
        '
        Me.Button_Colapse.BackgroundImage = CType(resources.GetObject("Button_Colapse.BackgroundImage"), System.Drawing.Image)
        Me.Button_Colapse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Colapse.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Colapse.Image = CType(resources.GetObject("Button_Colapse.Image"), System.Drawing.Image)
        Me.Button_Colapse.Location = New System.Drawing.Point(46, 49)
        Me.Button_Colapse.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_Colapse.Name = "Button_Colapse"
        Me.Button_Colapse.Size = New System.Drawing.Size(40, 40)
        Me.Button_Colapse.TabIndex = 111
        Me.Button_Colapse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button_Colapse, "Zwiń bieżący")
        Me.Button_Colapse.UseVisualStyleBackColor = True
        '
        'Button_UnCheckAll
        '
        Me.Button_UnCheckAll.BackgroundImage = CType(resources.GetObject("Button_UnCheckAll.BackgroundImage"), System.Drawing.Image)
        Me.Button_UnCheckAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_UnCheckAll.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_UnCheckAll.Location = New System.Drawing.Point(100, 49)
        Me.Button_UnCheckAll.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_UnCheckAll.Name = "Button_UnCheckAll"
        Me.Button_UnCheckAll.Size = New System.Drawing.Size(40, 40)
        Me.Button_UnCheckAll.TabIndex = 110
        Me.Button_UnCheckAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button_UnCheckAll, "Odznacz wszystkie (włącznie ze zwiniętymi)")
        Me.Button_UnCheckAll.UseVisualStyleBackColor = True
        '
        'Button_CheckAll
        '
        Me.Button_CheckAll.BackgroundImage = CType(resources.GetObject("Button_CheckAll.BackgroundImage"), System.Drawing.Image)
        Me.Button_CheckAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_CheckAll.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_CheckAll.Image = CType(resources.GetObject("Button_CheckAll.Image"), System.Drawing.Image)
        Me.Button_CheckAll.Location = New System.Drawing.Point(100, 3)
        Me.Button_CheckAll.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_CheckAll.Name = "Button_CheckAll"
        Me.Button_CheckAll.Size = New System.Drawing.Size(40, 40)
        Me.Button_CheckAll.TabIndex = 109
        Me.Button_CheckAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button_CheckAll, "Zaznacz wszystkie (włącznie ze zwiniętymi)")
        Me.Button_CheckAll.UseVisualStyleBackColor = True
        '
        'Button_ReverseCheckAll
        '
        Me.Button_ReverseCheckAll.BackgroundImage = CType(resources.GetObject("Button_ReverseCheckAll.BackgroundImage"), System.Drawing.Image)
        Me.Button_ReverseCheckAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_ReverseCheckAll.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_ReverseCheckAll.Image = CType(resources.GetObject("Button_ReverseCheckAll.Image"), System.Drawing.Image)
        Me.Button_ReverseCheckAll.Location = New System.Drawing.Point(143, 49)
        Me.Button_ReverseCheckAll.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_ReverseCheckAll.Name = "Button_ReverseCheckAll"
        Me.Button_ReverseCheckAll.Size = New System.Drawing.Size(40, 40)
        Me.Button_ReverseCheckAll.TabIndex = 108
        Me.Button_ReverseCheckAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button_ReverseCheckAll, "Odwróć zaznaczenie (włącznie ze zwiniętymi)")
        Me.Button_ReverseCheckAll.UseVisualStyleBackColor = True
        '
        'Button_ColapseAll
        '
        Me.Button_ColapseAll.BackgroundImage = CType(resources.GetObject("Button_ColapseAll.BackgroundImage"), System.Drawing.Image)
        Me.Button_ColapseAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_ColapseAll.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_ColapseAll.Image = CType(resources.GetObject("Button_ColapseAll.Image"), System.Drawing.Image)
        Me.Button_ColapseAll.Location = New System.Drawing.Point(46, 3)
        Me.Button_ColapseAll.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_ColapseAll.Name = "Button_ColapseAll"
        Me.Button_ColapseAll.Size = New System.Drawing.Size(40, 40)
        Me.Button_ColapseAll.TabIndex = 107
        Me.Button_ColapseAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button_ColapseAll, "Zwiń wszystkie")
        Me.Button_ColapseAll.UseVisualStyleBackColor = True
        '
        'Button_ExpandAll
        '
        Me.Button_ExpandAll.BackgroundImage = CType(resources.GetObject("Button_ExpandAll.BackgroundImage"), System.Drawing.Image)
        Me.Button_ExpandAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_ExpandAll.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_ExpandAll.Image = CType(resources.GetObject("Button_ExpandAll.Image"), System.Drawing.Image)
        Me.Button_ExpandAll.Location = New System.Drawing.Point(3, 3)
        Me.Button_ExpandAll.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_ExpandAll.Name = "Button_ExpandAll"
        Me.Button_ExpandAll.Size = New System.Drawing.Size(40, 40)
        Me.Button_ExpandAll.TabIndex = 106
        Me.Button_ExpandAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button_ExpandAll, "Roziń wszystkie")
        Me.Button_ExpandAll.UseVisualStyleBackColor = True
        '
        'Button_Odswiez
        '
        Me.Button_Odswiez.BackgroundImage = CType(resources.GetObject("Button_Odswiez.BackgroundImage"), System.Drawing.Image)
        Me.Button_Odswiez.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Odswiez.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Odswiez.Image = CType(resources.GetObject("Button_Odswiez.Image"), System.Drawing.Image)
        Me.Button_Odswiez.Location = New System.Drawing.Point(256, 3)
        Me.Button_Odswiez.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_Odswiez.Name = "Button_Odswiez"
        Me.Button_Odswiez.Size = New System.Drawing.Size(40, 40)
        Me.Button_Odswiez.TabIndex = 105
        Me.Button_Odswiez.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button_Odswiez, "Odśwież dane")
        Me.Button_Odswiez.UseVisualStyleBackColor = True
        '
        'Button_Wyprodukowano
        '
        Me.Button_Wyprodukowano.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Wyprodukowano.BackgroundImage = CType(resources.GetObject("Button_Wyprodukowano.BackgroundImage"), System.Drawing.Image)
        Me.Button_Wyprodukowano.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Wyprodukowano.Enabled = False
        Me.Button_Wyprodukowano.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Wyprodukowano.Image = CType(resources.GetObject("Button_Wyprodukowano.Image"), System.Drawing.Image)
        Me.Button_Wyprodukowano.Location = New System.Drawing.Point(342, 3)
        Me.Button_Wyprodukowano.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_Wyprodukowano.Name = "Button_Wyprodukowano"
        Me.Button_Wyprodukowano.Size = New System.Drawing.Size(144, 86)
        Me.Button_Wyprodukowano.TabIndex = 122
        Me.Button_Wyprodukowano.Text = "Dodaj +1 do Wyprodukowano"
        Me.Button_Wyprodukowano.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.Button_Wyprodukowano, "Odśwież dane")
        Me.Button_Wyprodukowano.UseVisualStyleBackColor = True
        '
        'Label_Ladowanie_Danych
        '
        Me.Label_Ladowanie_Danych.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Ladowanie_Danych.BackColor = System.Drawing.Color.White
        Me.Label_Ladowanie_Danych.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label_Ladowanie_Danych.Location = New System.Drawing.Point(12, 86)
        Me.Label_Ladowanie_Danych.Name = "Label_Ladowanie_Danych"
        Me.Label_Ladowanie_Danych.Size = New System.Drawing.Size(819, 185)
        Me.Label_Ladowanie_Danych.TabIndex = 113
        Me.Label_Ladowanie_Danych.Text = "Wczytywanie danych, proszę czekać ..."
        Me.Label_Ladowanie_Danych.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBox_ZaznaczajWglab
        '
        Me.CheckBox_ZaznaczajWglab.Checked = True
        Me.CheckBox_ZaznaczajWglab.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_ZaznaczajWglab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox_ZaznaczajWglab.Location = New System.Drawing.Point(143, 3)
        Me.CheckBox_ZaznaczajWglab.Name = "CheckBox_ZaznaczajWglab"
        Me.CheckBox_ZaznaczajWglab.Size = New System.Drawing.Size(107, 36)
        Me.CheckBox_ZaznaczajWglab.TabIndex = 114
        Me.CheckBox_ZaznaczajWglab.Text = "zaznaczaj podrzędne"
        Me.CheckBox_ZaznaczajWglab.UseVisualStyleBackColor = True
        '
        'TextBox_Szukaj
        '
        Me.TextBox_Szukaj.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox_Szukaj.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextBox_Szukaj.Location = New System.Drawing.Point(6, 14)
        Me.TextBox_Szukaj.Name = "TextBox_Szukaj"
        Me.TextBox_Szukaj.Size = New System.Drawing.Size(272, 26)
        Me.TextBox_Szukaj.TabIndex = 115
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.DataGridView1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.DGV)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TV)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.HScrollBar_Zdjecia)
        Me.SplitContainer1.Panel2.Controls.Add(Me.FlowLayoutPanel_Zdjecia)
        Me.SplitContainer1.Size = New System.Drawing.Size(841, 316)
        Me.SplitContainer1.SplitterDistance = 648
        Me.SplitContainer1.TabIndex = 118
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(13, 27)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(632, 259)
        Me.DataGridView1.TabIndex = 120
        Me.DataGridView1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Zoom"
        '
        'FlowLayoutPanel_Zdjecia
        '
        Me.FlowLayoutPanel_Zdjecia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel_Zdjecia.AutoScroll = True
        Me.FlowLayoutPanel_Zdjecia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FlowLayoutPanel_Zdjecia.Location = New System.Drawing.Point(0, 16)
        Me.FlowLayoutPanel_Zdjecia.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel_Zdjecia.Name = "FlowLayoutPanel_Zdjecia"
        Me.FlowLayoutPanel_Zdjecia.Size = New System.Drawing.Size(189, 300)
        Me.FlowLayoutPanel_Zdjecia.TabIndex = 0
        '
        'Panel_PrzyciskiDGVTree
        '
        Me.Panel_PrzyciskiDGVTree.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_PrzyciskiDGVTree.BackColor = System.Drawing.Color.Transparent
        Me.Panel_PrzyciskiDGVTree.Controls.Add(Me.Button_Wyprodukowano)
        Me.Panel_PrzyciskiDGVTree.Controls.Add(Me.GroupBox_Szukaj)
        Me.Panel_PrzyciskiDGVTree.Controls.Add(Me.GroupBox1)
        Me.Panel_PrzyciskiDGVTree.Controls.Add(Me.Button_Drukuj_Opcje)
        Me.Panel_PrzyciskiDGVTree.Controls.Add(Me.Button_Drukuj)
        Me.Panel_PrzyciskiDGVTree.Controls.Add(Me.CheckBox_ZaznaczajWglab)
        Me.Panel_PrzyciskiDGVTree.Controls.Add(Me.Button_Expand)
        Me.Panel_PrzyciskiDGVTree.Controls.Add(Me.Button_Colapse)
        Me.Panel_PrzyciskiDGVTree.Controls.Add(Me.Button_UnCheckAll)
        Me.Panel_PrzyciskiDGVTree.Controls.Add(Me.Button_CheckAll)
        Me.Panel_PrzyciskiDGVTree.Controls.Add(Me.Button_ReverseCheckAll)
        Me.Panel_PrzyciskiDGVTree.Controls.Add(Me.Button_ColapseAll)
        Me.Panel_PrzyciskiDGVTree.Controls.Add(Me.Button_ExpandAll)
        Me.Panel_PrzyciskiDGVTree.Controls.Add(Me.Button_Odswiez)
        Me.Panel_PrzyciskiDGVTree.Location = New System.Drawing.Point(0, 322)
        Me.Panel_PrzyciskiDGVTree.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel_PrzyciskiDGVTree.Name = "Panel_PrzyciskiDGVTree"
        Me.Panel_PrzyciskiDGVTree.Size = New System.Drawing.Size(847, 102)
        Me.Panel_PrzyciskiDGVTree.TabIndex = 119
        '
        'GroupBox_Szukaj
        '
        Me.GroupBox_Szukaj.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_Szukaj.Controls.Add(Me.TextBox_Szukaj)
        Me.GroupBox_Szukaj.Controls.Add(Me.Button_Szukaj)
        Me.GroupBox_Szukaj.Location = New System.Drawing.Point(514, 3)
        Me.GroupBox_Szukaj.Name = "GroupBox_Szukaj"
        Me.GroupBox_Szukaj.Size = New System.Drawing.Size(330, 48)
        Me.GroupBox_Szukaj.TabIndex = 121
        Me.GroupBox_Szukaj.TabStop = False
        Me.GroupBox_Szukaj.Text = "Szukaj (drzewo, kod, nazwa, nr. kat, EAN)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.CheckBox_RO)
        Me.GroupBox1.Controls.Add(Me.Button_FiltrujKasuj)
        Me.GroupBox1.Controls.Add(Me.CheckBox_TZ)
        Me.GroupBox1.Controls.Add(Me.TextBox_Filtruj)
        Me.GroupBox1.Controls.Add(Me.Button_Filtruj)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(514, 49)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 51)
        Me.GroupBox1.TabIndex = 120
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtrowanie (magazyn, kod, nazwa)"
        '
        'CheckBox_RO
        '
        Me.CheckBox_RO.AutoSize = True
        Me.CheckBox_RO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox_RO.Location = New System.Drawing.Point(6, 14)
        Me.CheckBox_RO.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.CheckBox_RO.Name = "CheckBox_RO"
        Me.CheckBox_RO.Size = New System.Drawing.Size(39, 17)
        Me.CheckBox_RO.TabIndex = 37
        Me.CheckBox_RO.Text = "RO"
        Me.CheckBox_RO.UseVisualStyleBackColor = True
        '
        'CheckBox_TZ
        '
        Me.CheckBox_TZ.AutoSize = True
        Me.CheckBox_TZ.Checked = True
        Me.CheckBox_TZ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_TZ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox_TZ.Location = New System.Drawing.Point(6, 28)
        Me.CheckBox_TZ.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.CheckBox_TZ.Name = "CheckBox_TZ"
        Me.CheckBox_TZ.Size = New System.Drawing.Size(37, 17)
        Me.CheckBox_TZ.TabIndex = 38
        Me.CheckBox_TZ.Text = "TZ"
        Me.CheckBox_TZ.UseVisualStyleBackColor = True
        '
        'TextBox_Filtruj
        '
        Me.TextBox_Filtruj.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox_Filtruj.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextBox_Filtruj.Location = New System.Drawing.Point(51, 14)
        Me.TextBox_Filtruj.Name = "TextBox_Filtruj"
        Me.TextBox_Filtruj.Size = New System.Drawing.Size(181, 26)
        Me.TextBox_Filtruj.TabIndex = 35
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn1.HeaderText = ""
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn2.HeaderText = "Column_TreeView_Key"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'JK_Formant_DGV_TreeView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Controls.Add(Me.Panel_PrzyciskiDGVTree)
        Me.Controls.Add(Me.Label_Ladowanie_Danych)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "JK_Formant_DGV_TreeView"
        Me.Size = New System.Drawing.Size(847, 424)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_DGV.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_PrzyciskiDGVTree.ResumeLayout(False)
        Me.GroupBox_Szukaj.ResumeLayout(False)
        Me.GroupBox_Szukaj.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
