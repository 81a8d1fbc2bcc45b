<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits JK_Bibliotekax_4.Form_Pusta

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.DGV_Atr = New System.Windows.Forms.DataGridView()
        Me.DGV_Atr_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Atr_Kod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Atr_KodNazwa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Atr_Wart = New System.Windows.Forms.DataGridView()
        Me.DGV_Atr_Wart_Wartosc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_Prawy = New System.Windows.Forms.TextBox()
        Me.TextBox_Center = New System.Windows.Forms.TextBox()
        Me.TrackBar2 = New System.Windows.Forms.TrackBar()
        Me.TextBox_Lewy = New System.Windows.Forms.TextBox()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DGV_Map = New System.Windows.Forms.DataGridView()
        Me.DGV_Map_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Map_Atr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Map_Mapowania = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Map_AtrID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button_Usun = New System.Windows.Forms.Button()
        Me.Button_Dodaj = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.DGV_Mapowanie_Atrybuty = New System.Windows.Forms.DataGridView()
        Me.DGV_Mapowanie_Atrybuty_AtrID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Mapowanie_Atrybuty_Atr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Mapowanie_AtrybutyWartosci = New System.Windows.Forms.DataGridView()
        Me.DGV_Mapowanie_AtrybutyWartosci_Wart = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Towary = New System.Windows.Forms.DataGridView()
        Me.Button_Towary_FiltrujKasuj = New System.Windows.Forms.Button()
        Me.TextBox_Towary_Filtruj = New System.Windows.Forms.TextBox()
        Me.Button_Towary_Filtruj = New System.Windows.Forms.Button()
        Me.Button_Towary_Odswiez = New System.Windows.Forms.Button()
        Me.Button_Map_Mapuj = New System.Windows.Forms.Button()
        Me.DGV_Mapowania = New System.Windows.Forms.DataGridView()
        Me.Button_Map_Usun_Checked = New System.Windows.Forms.Button()
        Me.TextBox_Map_Filtruj = New System.Windows.Forms.TextBox()
        Me.Button_Map_Usun = New System.Windows.Forms.Button()
        Me.Button_Map_Odswiez = New System.Windows.Forms.Button()
        Me.Button_Map_Filtruj = New System.Windows.Forms.Button()
        Me.Button_Map_FiltrujKasuj = New System.Windows.Forms.Button()
        Me.CheckBox_Oczyszczone = New System.Windows.Forms.CheckBox()
        Me.CheckBox_NieOczyszczone = New System.Windows.Forms.CheckBox()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.DGV_Atr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Atr_Wart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Map, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.DGV_Mapowanie_Atrybuty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Mapowanie_AtrybutyWartosci, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Towary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Mapowania, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_Form_Opcje
        '
        _Form_Opcje.Location = New System.Drawing.Point(22, 27)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBox_Prawy)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBox_Center)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TrackBar2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBox_Lewy)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TrackBar1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.DGV_Map)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button_Usun)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button_Dodaj)
        Me.SplitContainer1.Size = New System.Drawing.Size(896, 402)
        Me.SplitContainer1.SplitterDistance = 212
        Me.SplitContainer1.TabIndex = 23
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.DGV_Atr)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.DGV_Atr_Wart)
        Me.SplitContainer2.Size = New System.Drawing.Size(212, 402)
        Me.SplitContainer2.SplitterDistance = 143
        Me.SplitContainer2.TabIndex = 4
        '
        'DGV_Atr
        '
        Me.DGV_Atr.AccessibleName = ""
        Me.DGV_Atr.AllowUserToAddRows = False
        Me.DGV_Atr.AllowUserToDeleteRows = False
        Me.DGV_Atr.AllowUserToResizeColumns = False
        Me.DGV_Atr.AllowUserToResizeRows = False
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Atr.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV_Atr.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_Atr.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_Atr.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_Atr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Atr.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Atr.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.DGV_Atr.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Atr_ID, Me.DGV_Atr_Kod, Me.DGV_Atr_KodNazwa})
        Me.DGV_Atr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_Atr.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_Atr.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Atr.Location = New System.Drawing.Point(0, 0)
        Me.DGV_Atr.MultiSelect = False
        Me.DGV_Atr.Name = "DGV_Atr"
        Me.DGV_Atr.ReadOnly = True
        Me.DGV_Atr.RowHeadersVisible = False
        Me.DGV_Atr.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Atr.RowsDefaultCellStyle = DataGridViewCellStyle11
        Me.DGV_Atr.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Atr.RowTemplate.Height = 18
        Me.DGV_Atr.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Atr.Size = New System.Drawing.Size(212, 143)
        Me.DGV_Atr.TabIndex = 110
        '
        'DGV_Atr_ID
        '
        Me.DGV_Atr_ID.HeaderText = "DGV_Atr_ID"
        Me.DGV_Atr_ID.Name = "DGV_Atr_ID"
        Me.DGV_Atr_ID.ReadOnly = True
        Me.DGV_Atr_ID.Visible = False
        '
        'DGV_Atr_Kod
        '
        Me.DGV_Atr_Kod.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGV_Atr_Kod.HeaderText = "DGV_Atr_Kod"
        Me.DGV_Atr_Kod.Name = "DGV_Atr_Kod"
        Me.DGV_Atr_Kod.ReadOnly = True
        Me.DGV_Atr_Kod.Visible = False
        Me.DGV_Atr_Kod.Width = 140
        '
        'DGV_Atr_KodNazwa
        '
        Me.DGV_Atr_KodNazwa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_Atr_KodNazwa.HeaderText = "Atrybut"
        Me.DGV_Atr_KodNazwa.Name = "DGV_Atr_KodNazwa"
        Me.DGV_Atr_KodNazwa.ReadOnly = True
        '
        'DGV_Atr_Wart
        '
        Me.DGV_Atr_Wart.AccessibleName = ""
        Me.DGV_Atr_Wart.AllowUserToAddRows = False
        Me.DGV_Atr_Wart.AllowUserToDeleteRows = False
        Me.DGV_Atr_Wart.AllowUserToResizeColumns = False
        Me.DGV_Atr_Wart.AllowUserToResizeRows = False
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Atr_Wart.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.DGV_Atr_Wart.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_Atr_Wart.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_Atr_Wart.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_Atr_Wart.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Atr_Wart.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Atr_Wart.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.DGV_Atr_Wart.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Atr_Wart_Wartosc})
        Me.DGV_Atr_Wart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_Atr_Wart.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_Atr_Wart.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Atr_Wart.Location = New System.Drawing.Point(0, 0)
        Me.DGV_Atr_Wart.MultiSelect = False
        Me.DGV_Atr_Wart.Name = "DGV_Atr_Wart"
        Me.DGV_Atr_Wart.ReadOnly = True
        Me.DGV_Atr_Wart.RowHeadersVisible = False
        Me.DGV_Atr_Wart.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Atr_Wart.RowsDefaultCellStyle = DataGridViewCellStyle14
        Me.DGV_Atr_Wart.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Atr_Wart.RowTemplate.Height = 18
        Me.DGV_Atr_Wart.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Atr_Wart.Size = New System.Drawing.Size(212, 255)
        Me.DGV_Atr_Wart.TabIndex = 111
        '
        'DGV_Atr_Wart_Wartosc
        '
        Me.DGV_Atr_Wart_Wartosc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_Atr_Wart_Wartosc.HeaderText = "Wartości"
        Me.DGV_Atr_Wart_Wartosc.Name = "DGV_Atr_Wart_Wartosc"
        Me.DGV_Atr_Wart_Wartosc.ReadOnly = True
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(3, 351)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 13)
        Me.Label6.TabIndex = 122
        Me.Label6.Text = "do skasowania:"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(3, 280)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 121
        Me.Label4.Text = "do skasowania:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(3, 300)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 40)
        Me.Label3.TabIndex = 120
        Me.Label3.Text = "wartość" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "oczyszczona:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 224)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(247, 19)
        Me.Label1.TabIndex = 119
        Me.Label1.Text = "Wartość do oczyszczenia:"
        '
        'TextBox_Prawy
        '
        Me.TextBox_Prawy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Prawy.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBox_Prawy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_Prawy.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextBox_Prawy.Location = New System.Drawing.Point(90, 346)
        Me.TextBox_Prawy.Name = "TextBox_Prawy"
        Me.TextBox_Prawy.ReadOnly = True
        Me.TextBox_Prawy.Size = New System.Drawing.Size(456, 19)
        Me.TextBox_Prawy.TabIndex = 6
        '
        'TextBox_Center
        '
        Me.TextBox_Center.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Center.BackColor = System.Drawing.Color.White
        Me.TextBox_Center.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_Center.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextBox_Center.Location = New System.Drawing.Point(90, 309)
        Me.TextBox_Center.Name = "TextBox_Center"
        Me.TextBox_Center.ReadOnly = True
        Me.TextBox_Center.Size = New System.Drawing.Size(544, 19)
        Me.TextBox_Center.TabIndex = 5
        Me.TextBox_Center.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TrackBar2
        '
        Me.TrackBar2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackBar2.AutoSize = False
        Me.TrackBar2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TrackBar2.Location = New System.Drawing.Point(552, 346)
        Me.TrackBar2.Maximum = 100
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TrackBar2.Size = New System.Drawing.Size(125, 25)
        Me.TrackBar2.TabIndex = 118
        Me.TrackBar2.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'TextBox_Lewy
        '
        Me.TextBox_Lewy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Lewy.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBox_Lewy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_Lewy.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextBox_Lewy.Location = New System.Drawing.Point(90, 275)
        Me.TextBox_Lewy.Name = "TextBox_Lewy"
        Me.TextBox_Lewy.ReadOnly = True
        Me.TextBox_Lewy.Size = New System.Drawing.Size(456, 19)
        Me.TextBox_Lewy.TabIndex = 4
        Me.TextBox_Lewy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TrackBar1
        '
        Me.TrackBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TrackBar1.Location = New System.Drawing.Point(552, 269)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(125, 25)
        Me.TrackBar1.TabIndex = 117
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Location = New System.Drawing.Point(6, 243)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(671, 23)
        Me.Label5.TabIndex = 115
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DGV_Map
        '
        Me.DGV_Map.AccessibleName = ""
        Me.DGV_Map.AllowUserToAddRows = False
        Me.DGV_Map.AllowUserToDeleteRows = False
        Me.DGV_Map.AllowUserToResizeColumns = False
        Me.DGV_Map.AllowUserToResizeRows = False
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Map.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle15
        Me.DGV_Map.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Map.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_Map.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_Map.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_Map.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Map.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Map.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.DGV_Map.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Map_ID, Me.DGV_Map_Atr, Me.DGV_Map_Mapowania, Me.DGV_Map_AtrID})
        Me.DGV_Map.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_Map.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Map.Location = New System.Drawing.Point(6, 3)
        Me.DGV_Map.MultiSelect = False
        Me.DGV_Map.Name = "DGV_Map"
        Me.DGV_Map.ReadOnly = True
        Me.DGV_Map.RowHeadersVisible = False
        Me.DGV_Map.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Map.RowsDefaultCellStyle = DataGridViewCellStyle17
        Me.DGV_Map.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Map.RowTemplate.Height = 18
        Me.DGV_Map.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Map.Size = New System.Drawing.Size(628, 208)
        Me.DGV_Map.TabIndex = 111
        '
        'DGV_Map_ID
        '
        Me.DGV_Map_ID.HeaderText = "DGV_Map_ID"
        Me.DGV_Map_ID.Name = "DGV_Map_ID"
        Me.DGV_Map_ID.ReadOnly = True
        Me.DGV_Map_ID.Visible = False
        Me.DGV_Map_ID.Width = 108
        '
        'DGV_Map_Atr
        '
        Me.DGV_Map_Atr.HeaderText = "Atrybut"
        Me.DGV_Map_Atr.Name = "DGV_Map_Atr"
        Me.DGV_Map_Atr.ReadOnly = True
        Me.DGV_Map_Atr.Width = 71
        '
        'DGV_Map_Mapowania
        '
        Me.DGV_Map_Mapowania.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_Map_Mapowania.HeaderText = "Wartości do usunięcia"
        Me.DGV_Map_Mapowania.Name = "DGV_Map_Mapowania"
        Me.DGV_Map_Mapowania.ReadOnly = True
        '
        'DGV_Map_AtrID
        '
        Me.DGV_Map_AtrID.HeaderText = "DGV_Map_AtrID"
        Me.DGV_Map_AtrID.Name = "DGV_Map_AtrID"
        Me.DGV_Map_AtrID.ReadOnly = True
        Me.DGV_Map_AtrID.Visible = False
        Me.DGV_Map_AtrID.Width = 124
        '
        'Button_Usun
        '
        Me.Button_Usun.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Usun.BackgroundImage = CType(resources.GetObject("Button_Usun.BackgroundImage"), System.Drawing.Image)
        Me.Button_Usun.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Usun.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Usun.Image = CType(resources.GetObject("Button_Usun.Image"), System.Drawing.Image)
        Me.Button_Usun.Location = New System.Drawing.Point(640, 28)
        Me.Button_Usun.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_Usun.Name = "Button_Usun"
        Me.Button_Usun.Size = New System.Drawing.Size(40, 40)
        Me.Button_Usun.TabIndex = 108
        Me.Button_Usun.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Usun.UseVisualStyleBackColor = True
        '
        'Button_Dodaj
        '
        Me.Button_Dodaj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Dodaj.BackgroundImage = CType(resources.GetObject("Button_Dodaj.BackgroundImage"), System.Drawing.Image)
        Me.Button_Dodaj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Dodaj.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Dodaj.Image = CType(resources.GetObject("Button_Dodaj.Image"), System.Drawing.Image)
        Me.Button_Dodaj.Location = New System.Drawing.Point(640, 300)
        Me.Button_Dodaj.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_Dodaj.Name = "Button_Dodaj"
        Me.Button_Dodaj.Size = New System.Drawing.Size(40, 40)
        Me.Button_Dodaj.TabIndex = 107
        Me.Button_Dodaj.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Dodaj.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 38)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(910, 437)
        Me.TabControl1.TabIndex = 24
        '
        'TabPage1
        '
        Me.TabPage1.BackgroundImage = CType(resources.GetObject("TabPage1.BackgroundImage"), System.Drawing.Image)
        Me.TabPage1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage1.Controls.Add(Me.SplitContainer1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(902, 408)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Oczyszczanie wartości atrybutów"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackgroundImage = CType(resources.GetObject("TabPage2.BackgroundImage"), System.Drawing.Image)
        Me.TabPage2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage2.Controls.Add(Me.SplitContainer4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(902, 408)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Mapowanie wartości do towarów"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Button_Map_Mapuj)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.DGV_Mapowania)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Button_Map_Usun_Checked)
        Me.SplitContainer4.Panel2.Controls.Add(Me.TextBox_Map_Filtruj)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Button_Map_Usun)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Button_Map_Odswiez)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Button_Map_Filtruj)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Button_Map_FiltrujKasuj)
        Me.SplitContainer4.Size = New System.Drawing.Size(896, 402)
        Me.SplitContainer4.SplitterDistance = 555
        Me.SplitContainer4.TabIndex = 130
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer3.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer5)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.DGV_Towary)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Button_Towary_FiltrujKasuj)
        Me.SplitContainer3.Panel2.Controls.Add(Me.TextBox_Towary_Filtruj)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Button_Towary_Filtruj)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Button_Towary_Odswiez)
        Me.SplitContainer3.Size = New System.Drawing.Size(549, 345)
        Me.SplitContainer3.SplitterDistance = 255
        Me.SplitContainer3.TabIndex = 129
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.DGV_Mapowanie_Atrybuty)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.CheckBox_NieOczyszczone)
        Me.SplitContainer5.Panel2.Controls.Add(Me.CheckBox_Oczyszczone)
        Me.SplitContainer5.Panel2.Controls.Add(Me.DGV_Mapowanie_AtrybutyWartosci)
        Me.SplitContainer5.Size = New System.Drawing.Size(255, 345)
        Me.SplitContainer5.SplitterDistance = 121
        Me.SplitContainer5.TabIndex = 5
        '
        'DGV_Mapowanie_Atrybuty
        '
        Me.DGV_Mapowanie_Atrybuty.AccessibleName = ""
        Me.DGV_Mapowanie_Atrybuty.AllowUserToAddRows = False
        Me.DGV_Mapowanie_Atrybuty.AllowUserToDeleteRows = False
        Me.DGV_Mapowanie_Atrybuty.AllowUserToResizeColumns = False
        Me.DGV_Mapowanie_Atrybuty.AllowUserToResizeRows = False
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Mapowanie_Atrybuty.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DGV_Mapowanie_Atrybuty.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_Mapowanie_Atrybuty.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_Mapowanie_Atrybuty.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_Mapowanie_Atrybuty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Mapowanie_Atrybuty.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Mapowanie_Atrybuty.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DGV_Mapowanie_Atrybuty.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Mapowanie_Atrybuty_AtrID, Me.DGV_Mapowanie_Atrybuty_Atr})
        Me.DGV_Mapowanie_Atrybuty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_Mapowanie_Atrybuty.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_Mapowanie_Atrybuty.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Mapowanie_Atrybuty.Location = New System.Drawing.Point(0, 0)
        Me.DGV_Mapowanie_Atrybuty.MultiSelect = False
        Me.DGV_Mapowanie_Atrybuty.Name = "DGV_Mapowanie_Atrybuty"
        Me.DGV_Mapowanie_Atrybuty.ReadOnly = True
        Me.DGV_Mapowanie_Atrybuty.RowHeadersVisible = False
        Me.DGV_Mapowanie_Atrybuty.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Mapowanie_Atrybuty.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DGV_Mapowanie_Atrybuty.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Mapowanie_Atrybuty.RowTemplate.Height = 18
        Me.DGV_Mapowanie_Atrybuty.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Mapowanie_Atrybuty.Size = New System.Drawing.Size(255, 121)
        Me.DGV_Mapowanie_Atrybuty.TabIndex = 110
        '
        'DGV_Mapowanie_Atrybuty_AtrID
        '
        Me.DGV_Mapowanie_Atrybuty_AtrID.HeaderText = "DGV_Atr_ID"
        Me.DGV_Mapowanie_Atrybuty_AtrID.Name = "DGV_Mapowanie_Atrybuty_AtrID"
        Me.DGV_Mapowanie_Atrybuty_AtrID.ReadOnly = True
        Me.DGV_Mapowanie_Atrybuty_AtrID.Visible = False
        '
        'DGV_Mapowanie_Atrybuty_Atr
        '
        Me.DGV_Mapowanie_Atrybuty_Atr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_Mapowanie_Atrybuty_Atr.HeaderText = "Atrybut"
        Me.DGV_Mapowanie_Atrybuty_Atr.Name = "DGV_Mapowanie_Atrybuty_Atr"
        Me.DGV_Mapowanie_Atrybuty_Atr.ReadOnly = True
        '
        'DGV_Mapowanie_AtrybutyWartosci
        '
        Me.DGV_Mapowanie_AtrybutyWartosci.AccessibleName = ""
        Me.DGV_Mapowanie_AtrybutyWartosci.AllowUserToAddRows = False
        Me.DGV_Mapowanie_AtrybutyWartosci.AllowUserToDeleteRows = False
        Me.DGV_Mapowanie_AtrybutyWartosci.AllowUserToResizeColumns = False
        Me.DGV_Mapowanie_AtrybutyWartosci.AllowUserToResizeRows = False
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Mapowanie_AtrybutyWartosci.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DGV_Mapowanie_AtrybutyWartosci.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Mapowanie_AtrybutyWartosci.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_Mapowanie_AtrybutyWartosci.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_Mapowanie_AtrybutyWartosci.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_Mapowanie_AtrybutyWartosci.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Mapowanie_AtrybutyWartosci.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Mapowanie_AtrybutyWartosci.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DGV_Mapowanie_AtrybutyWartosci.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Mapowanie_AtrybutyWartosci_Wart})
        Me.DGV_Mapowanie_AtrybutyWartosci.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_Mapowanie_AtrybutyWartosci.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Mapowanie_AtrybutyWartosci.Location = New System.Drawing.Point(3, 29)
        Me.DGV_Mapowanie_AtrybutyWartosci.MultiSelect = False
        Me.DGV_Mapowanie_AtrybutyWartosci.Name = "DGV_Mapowanie_AtrybutyWartosci"
        Me.DGV_Mapowanie_AtrybutyWartosci.ReadOnly = True
        Me.DGV_Mapowanie_AtrybutyWartosci.RowHeadersVisible = False
        Me.DGV_Mapowanie_AtrybutyWartosci.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Mapowanie_AtrybutyWartosci.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.DGV_Mapowanie_AtrybutyWartosci.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Mapowanie_AtrybutyWartosci.RowTemplate.Height = 18
        Me.DGV_Mapowanie_AtrybutyWartosci.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Mapowanie_AtrybutyWartosci.Size = New System.Drawing.Size(249, 188)
        Me.DGV_Mapowanie_AtrybutyWartosci.TabIndex = 111
        '
        'DGV_Mapowanie_AtrybutyWartosci_Wart
        '
        Me.DGV_Mapowanie_AtrybutyWartosci_Wart.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_Mapowanie_AtrybutyWartosci_Wart.HeaderText = "Wartości atrybutu"
        Me.DGV_Mapowanie_AtrybutyWartosci_Wart.Name = "DGV_Mapowanie_AtrybutyWartosci_Wart"
        Me.DGV_Mapowanie_AtrybutyWartosci_Wart.ReadOnly = True
        '
        'DGV_Towary
        '
        Me.DGV_Towary.AllowUserToAddRows = False
        Me.DGV_Towary.AllowUserToDeleteRows = False
        Me.DGV_Towary.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Towary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Towary.Location = New System.Drawing.Point(3, 3)
        Me.DGV_Towary.Name = "DGV_Towary"
        Me.DGV_Towary.ReadOnly = True
        Me.DGV_Towary.RowHeadersVisible = False
        Me.DGV_Towary.RowTemplate.Height = 16
        Me.DGV_Towary.Size = New System.Drawing.Size(284, 311)
        Me.DGV_Towary.TabIndex = 128
        '
        'Button_Towary_FiltrujKasuj
        '
        Me.Button_Towary_FiltrujKasuj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Towary_FiltrujKasuj.BackgroundImage = CType(resources.GetObject("Button_Towary_FiltrujKasuj.BackgroundImage"), System.Drawing.Image)
        Me.Button_Towary_FiltrujKasuj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Towary_FiltrujKasuj.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_Towary_FiltrujKasuj.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Towary_FiltrujKasuj.Image = CType(resources.GetObject("Button_Towary_FiltrujKasuj.Image"), System.Drawing.Image)
        Me.Button_Towary_FiltrujKasuj.Location = New System.Drawing.Point(252, 320)
        Me.Button_Towary_FiltrujKasuj.Name = "Button_Towary_FiltrujKasuj"
        Me.Button_Towary_FiltrujKasuj.Size = New System.Drawing.Size(35, 22)
        Me.Button_Towary_FiltrujKasuj.TabIndex = 126
        Me.Button_Towary_FiltrujKasuj.UseVisualStyleBackColor = True
        '
        'TextBox_Towary_Filtruj
        '
        Me.TextBox_Towary_Filtruj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Towary_Filtruj.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox_Towary_Filtruj.Location = New System.Drawing.Point(44, 320)
        Me.TextBox_Towary_Filtruj.Name = "TextBox_Towary_Filtruj"
        Me.TextBox_Towary_Filtruj.Size = New System.Drawing.Size(161, 20)
        Me.TextBox_Towary_Filtruj.TabIndex = 124
        '
        'Button_Towary_Filtruj
        '
        Me.Button_Towary_Filtruj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Towary_Filtruj.BackgroundImage = CType(resources.GetObject("Button_Towary_Filtruj.BackgroundImage"), System.Drawing.Image)
        Me.Button_Towary_Filtruj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Towary_Filtruj.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_Towary_Filtruj.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Towary_Filtruj.Image = CType(resources.GetObject("Button_Towary_Filtruj.Image"), System.Drawing.Image)
        Me.Button_Towary_Filtruj.Location = New System.Drawing.Point(211, 320)
        Me.Button_Towary_Filtruj.Name = "Button_Towary_Filtruj"
        Me.Button_Towary_Filtruj.Size = New System.Drawing.Size(35, 22)
        Me.Button_Towary_Filtruj.TabIndex = 125
        Me.Button_Towary_Filtruj.UseVisualStyleBackColor = True
        '
        'Button_Towary_Odswiez
        '
        Me.Button_Towary_Odswiez.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Towary_Odswiez.BackgroundImage = CType(resources.GetObject("Button_Towary_Odswiez.BackgroundImage"), System.Drawing.Image)
        Me.Button_Towary_Odswiez.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Towary_Odswiez.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_Towary_Odswiez.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Towary_Odswiez.Image = CType(resources.GetObject("Button_Towary_Odswiez.Image"), System.Drawing.Image)
        Me.Button_Towary_Odswiez.Location = New System.Drawing.Point(3, 320)
        Me.Button_Towary_Odswiez.Name = "Button_Towary_Odswiez"
        Me.Button_Towary_Odswiez.Size = New System.Drawing.Size(35, 22)
        Me.Button_Towary_Odswiez.TabIndex = 127
        Me.Button_Towary_Odswiez.UseVisualStyleBackColor = True
        '
        'Button_Map_Mapuj
        '
        Me.Button_Map_Mapuj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Map_Mapuj.BackgroundImage = CType(resources.GetObject("Button_Map_Mapuj.BackgroundImage"), System.Drawing.Image)
        Me.Button_Map_Mapuj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Map_Mapuj.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_Map_Mapuj.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Map_Mapuj.Image = CType(resources.GetObject("Button_Map_Mapuj.Image"), System.Drawing.Image)
        Me.Button_Map_Mapuj.Location = New System.Drawing.Point(3, 354)
        Me.Button_Map_Mapuj.Name = "Button_Map_Mapuj"
        Me.Button_Map_Mapuj.Size = New System.Drawing.Size(549, 45)
        Me.Button_Map_Mapuj.TabIndex = 134
        Me.Button_Map_Mapuj.Text = "Atrybut" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wartość   <=> Kod towaru"
        Me.Button_Map_Mapuj.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Button_Map_Mapuj.UseVisualStyleBackColor = True
        '
        'DGV_Mapowania
        '
        Me.DGV_Mapowania.AllowUserToAddRows = False
        Me.DGV_Mapowania.AllowUserToDeleteRows = False
        Me.DGV_Mapowania.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Mapowania.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Mapowania.Location = New System.Drawing.Point(3, 6)
        Me.DGV_Mapowania.Name = "DGV_Mapowania"
        Me.DGV_Mapowania.ReadOnly = True
        Me.DGV_Mapowania.RowHeadersVisible = False
        Me.DGV_Mapowania.RowTemplate.Height = 16
        Me.DGV_Mapowania.Size = New System.Drawing.Size(331, 311)
        Me.DGV_Mapowania.TabIndex = 133
        '
        'Button_Map_Usun_Checked
        '
        Me.Button_Map_Usun_Checked.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Map_Usun_Checked.BackgroundImage = CType(resources.GetObject("Button_Map_Usun_Checked.BackgroundImage"), System.Drawing.Image)
        Me.Button_Map_Usun_Checked.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Map_Usun_Checked.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_Map_Usun_Checked.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Map_Usun_Checked.Image = CType(resources.GetObject("Button_Map_Usun_Checked.Image"), System.Drawing.Image)
        Me.Button_Map_Usun_Checked.Location = New System.Drawing.Point(289, 354)
        Me.Button_Map_Usun_Checked.Name = "Button_Map_Usun_Checked"
        Me.Button_Map_Usun_Checked.Size = New System.Drawing.Size(45, 45)
        Me.Button_Map_Usun_Checked.TabIndex = 136
        Me.Button_Map_Usun_Checked.UseVisualStyleBackColor = True
        '
        'TextBox_Map_Filtruj
        '
        Me.TextBox_Map_Filtruj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Map_Filtruj.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox_Map_Filtruj.Location = New System.Drawing.Point(44, 323)
        Me.TextBox_Map_Filtruj.Name = "TextBox_Map_Filtruj"
        Me.TextBox_Map_Filtruj.Size = New System.Drawing.Size(208, 20)
        Me.TextBox_Map_Filtruj.TabIndex = 129
        '
        'Button_Map_Usun
        '
        Me.Button_Map_Usun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Map_Usun.BackgroundImage = CType(resources.GetObject("Button_Map_Usun.BackgroundImage"), System.Drawing.Image)
        Me.Button_Map_Usun.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Map_Usun.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_Map_Usun.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Map_Usun.Image = CType(resources.GetObject("Button_Map_Usun.Image"), System.Drawing.Image)
        Me.Button_Map_Usun.Location = New System.Drawing.Point(238, 354)
        Me.Button_Map_Usun.Name = "Button_Map_Usun"
        Me.Button_Map_Usun.Size = New System.Drawing.Size(45, 45)
        Me.Button_Map_Usun.TabIndex = 135
        Me.Button_Map_Usun.UseVisualStyleBackColor = True
        '
        'Button_Map_Odswiez
        '
        Me.Button_Map_Odswiez.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Map_Odswiez.BackgroundImage = CType(resources.GetObject("Button_Map_Odswiez.BackgroundImage"), System.Drawing.Image)
        Me.Button_Map_Odswiez.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Map_Odswiez.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_Map_Odswiez.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Map_Odswiez.Image = CType(resources.GetObject("Button_Map_Odswiez.Image"), System.Drawing.Image)
        Me.Button_Map_Odswiez.Location = New System.Drawing.Point(3, 323)
        Me.Button_Map_Odswiez.Name = "Button_Map_Odswiez"
        Me.Button_Map_Odswiez.Size = New System.Drawing.Size(35, 22)
        Me.Button_Map_Odswiez.TabIndex = 132
        Me.Button_Map_Odswiez.UseVisualStyleBackColor = True
        '
        'Button_Map_Filtruj
        '
        Me.Button_Map_Filtruj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Map_Filtruj.BackgroundImage = CType(resources.GetObject("Button_Map_Filtruj.BackgroundImage"), System.Drawing.Image)
        Me.Button_Map_Filtruj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Map_Filtruj.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_Map_Filtruj.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Map_Filtruj.Image = CType(resources.GetObject("Button_Map_Filtruj.Image"), System.Drawing.Image)
        Me.Button_Map_Filtruj.Location = New System.Drawing.Point(258, 323)
        Me.Button_Map_Filtruj.Name = "Button_Map_Filtruj"
        Me.Button_Map_Filtruj.Size = New System.Drawing.Size(35, 22)
        Me.Button_Map_Filtruj.TabIndex = 130
        Me.Button_Map_Filtruj.UseVisualStyleBackColor = True
        '
        'Button_Map_FiltrujKasuj
        '
        Me.Button_Map_FiltrujKasuj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Map_FiltrujKasuj.BackgroundImage = CType(resources.GetObject("Button_Map_FiltrujKasuj.BackgroundImage"), System.Drawing.Image)
        Me.Button_Map_FiltrujKasuj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Map_FiltrujKasuj.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_Map_FiltrujKasuj.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Map_FiltrujKasuj.Image = CType(resources.GetObject("Button_Map_FiltrujKasuj.Image"), System.Drawing.Image)
        Me.Button_Map_FiltrujKasuj.Location = New System.Drawing.Point(299, 323)
        Me.Button_Map_FiltrujKasuj.Name = "Button_Map_FiltrujKasuj"
        Me.Button_Map_FiltrujKasuj.Size = New System.Drawing.Size(35, 22)
        Me.Button_Map_FiltrujKasuj.TabIndex = 131
        Me.Button_Map_FiltrujKasuj.UseVisualStyleBackColor = True
        '
        'CheckBox_Oczyszczone
        '
        Me.CheckBox_Oczyszczone.AutoSize = True
        Me.CheckBox_Oczyszczone.Checked = True
        Me.CheckBox_Oczyszczone.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Oczyszczone.Location = New System.Drawing.Point(7, 6)
        Me.CheckBox_Oczyszczone.Name = "CheckBox_Oczyszczone"
        Me.CheckBox_Oczyszczone.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox_Oczyszczone.TabIndex = 112
        Me.CheckBox_Oczyszczone.Text = "Pokaz oczyszczone"
        Me.CheckBox_Oczyszczone.UseVisualStyleBackColor = True
        '
        'CheckBox_NieOczyszczone
        '
        Me.CheckBox_NieOczyszczone.AutoSize = True
        Me.CheckBox_NieOczyszczone.Location = New System.Drawing.Point(133, 6)
        Me.CheckBox_NieOczyszczone.Name = "CheckBox_NieOczyszczone"
        Me.CheckBox_NieOczyszczone.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox_NieOczyszczone.TabIndex = 113
        Me.CheckBox_NieOczyszczone.Text = "Nie oczyszczone"
        Me.CheckBox_NieOczyszczone.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(934, 487)
        Me.Controls.Add(Me.TabControl1)
        Me.MinimumSize = New System.Drawing.Size(614, 475)
        Me.Name = "Form2"
        Me.Text = "Form2"
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.DGV_Atr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Atr_Wart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Map, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.Panel2.PerformLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.Panel2.PerformLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        CType(Me.DGV_Mapowanie_Atrybuty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Mapowanie_AtrybutyWartosci, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Towary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Mapowania, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Public WithEvents Button_Usun As System.Windows.Forms.Button
    Public WithEvents Button_Dodaj As System.Windows.Forms.Button
    Public WithEvents DGV_Atr As System.Windows.Forms.DataGridView
    Public WithEvents DGV_Atr_Wart As System.Windows.Forms.DataGridView
    Friend WithEvents DGV_Atr_Wart_Wartosc As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents DGV_Map As System.Windows.Forms.DataGridView
    Friend WithEvents TrackBar2 As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Prawy As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Center As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Lewy As System.Windows.Forms.TextBox
    Friend WithEvents DGV_Map_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Map_Atr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Map_Mapowania As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Map_AtrID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Public WithEvents DGV_Mapowanie_Atrybuty As System.Windows.Forms.DataGridView
    Public WithEvents DGV_Mapowanie_AtrybutyWartosci As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents DGV_Towary As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox_Towary_Filtruj As System.Windows.Forms.TextBox
    Public WithEvents Button_Towary_Odswiez As System.Windows.Forms.Button
    Public WithEvents Button_Towary_Filtruj As System.Windows.Forms.Button
    Public WithEvents Button_Towary_FiltrujKasuj As System.Windows.Forms.Button
    Friend WithEvents DGV_Mapowania As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox_Map_Filtruj As System.Windows.Forms.TextBox
    Public WithEvents Button_Map_Odswiez As System.Windows.Forms.Button
    Public WithEvents Button_Map_Filtruj As System.Windows.Forms.Button
    Public WithEvents Button_Map_FiltrujKasuj As System.Windows.Forms.Button
    Public WithEvents Button_Map_Usun As System.Windows.Forms.Button
    Public WithEvents Button_Map_Mapuj As System.Windows.Forms.Button
    Friend WithEvents DGV_Mapowanie_Atrybuty_AtrID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Mapowanie_Atrybuty_Atr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Mapowanie_AtrybutyWartosci_Wart As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents Button_Map_Usun_Checked As System.Windows.Forms.Button
    Friend WithEvents DGV_Atr_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Atr_Kod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Atr_KodNazwa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckBox_NieOczyszczone As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Oczyszczone As System.Windows.Forms.CheckBox
End Class
