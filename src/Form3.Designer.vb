<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DGV_AtrTwr = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DGV_AtrPoz = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DGV_AtrDok = New System.Windows.Forms.DataGridView()
        Me.Button_Zapisz = New System.Windows.Forms.Button()
        Me.Button_Odswiez = New System.Windows.Forms.Button()
        Me.DGV_AtrDok_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_AtrDok_Check = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGV_AtrDok_Kod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_AtrDok_Nazwa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_AtrPoz_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_AtrPoz_Check = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGV_AtrPoz_Kod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_AtrPoz_Nazwa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_AtrTwr_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_AtrTwr_Check = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGV_AtrTwr_Kod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_AtrTwr_Nazwa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.DGV_AtrTwr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.DGV_AtrPoz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.DGV_AtrDok, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_Form_Opcje
        '
        Me._Form_Opcje.Location = New System.Drawing.Point(110, 135)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 61)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(948, 451)
        Me.TableLayoutPanel1.TabIndex = 112
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.DGV_AtrTwr)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(632, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(316, 451)
        Me.Panel3.TabIndex = 115
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 116
        Me.Label3.Text = "Atrybuty towaru"
        '
        'DGV_AtrTwr
        '
        Me.DGV_AtrTwr.AccessibleName = ""
        Me.DGV_AtrTwr.AllowUserToAddRows = False
        Me.DGV_AtrTwr.AllowUserToDeleteRows = False
        Me.DGV_AtrTwr.AllowUserToResizeColumns = False
        Me.DGV_AtrTwr.AllowUserToResizeRows = False
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_AtrTwr.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV_AtrTwr.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_AtrTwr.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_AtrTwr.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_AtrTwr.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_AtrTwr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_AtrTwr.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_AtrTwr.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DGV_AtrTwr.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_AtrTwr_ID, Me.DGV_AtrTwr_Check, Me.DGV_AtrTwr_Kod, Me.DGV_AtrTwr_Nazwa})
        Me.DGV_AtrTwr.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_AtrTwr.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_AtrTwr.Location = New System.Drawing.Point(3, 25)
        Me.DGV_AtrTwr.MultiSelect = False
        Me.DGV_AtrTwr.Name = "DGV_AtrTwr"
        Me.DGV_AtrTwr.ReadOnly = True
        Me.DGV_AtrTwr.RowHeadersVisible = False
        Me.DGV_AtrTwr.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_AtrTwr.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DGV_AtrTwr.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_AtrTwr.RowTemplate.Height = 18
        Me.DGV_AtrTwr.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_AtrTwr.Size = New System.Drawing.Size(310, 423)
        Me.DGV_AtrTwr.TabIndex = 115
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.DGV_AtrPoz)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(316, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(316, 451)
        Me.Panel2.TabIndex = 115
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 13)
        Me.Label2.TabIndex = 115
        Me.Label2.Text = "Atrybuty pozycji dokumentu"
        '
        'DGV_AtrPoz
        '
        Me.DGV_AtrPoz.AccessibleName = ""
        Me.DGV_AtrPoz.AllowUserToAddRows = False
        Me.DGV_AtrPoz.AllowUserToDeleteRows = False
        Me.DGV_AtrPoz.AllowUserToResizeColumns = False
        Me.DGV_AtrPoz.AllowUserToResizeRows = False
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_AtrPoz.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DGV_AtrPoz.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_AtrPoz.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_AtrPoz.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_AtrPoz.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_AtrPoz.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_AtrPoz.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_AtrPoz.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DGV_AtrPoz.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_AtrPoz_ID, Me.DGV_AtrPoz_Check, Me.DGV_AtrPoz_Kod, Me.DGV_AtrPoz_Nazwa})
        Me.DGV_AtrPoz.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_AtrPoz.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_AtrPoz.Location = New System.Drawing.Point(3, 25)
        Me.DGV_AtrPoz.MultiSelect = False
        Me.DGV_AtrPoz.Name = "DGV_AtrPoz"
        Me.DGV_AtrPoz.ReadOnly = True
        Me.DGV_AtrPoz.RowHeadersVisible = False
        Me.DGV_AtrPoz.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_AtrPoz.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.DGV_AtrPoz.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_AtrPoz.RowTemplate.Height = 18
        Me.DGV_AtrPoz.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_AtrPoz.Size = New System.Drawing.Size(310, 423)
        Me.DGV_AtrPoz.TabIndex = 114
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.DGV_AtrDok)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(316, 451)
        Me.Panel1.TabIndex = 115
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 113
        Me.Label1.Text = "Atrybuty dokumentu"
        '
        'DGV_AtrDok
        '
        Me.DGV_AtrDok.AccessibleName = ""
        Me.DGV_AtrDok.AllowUserToAddRows = False
        Me.DGV_AtrDok.AllowUserToDeleteRows = False
        Me.DGV_AtrDok.AllowUserToResizeColumns = False
        Me.DGV_AtrDok.AllowUserToResizeRows = False
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_AtrDok.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.DGV_AtrDok.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_AtrDok.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_AtrDok.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_AtrDok.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_AtrDok.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_AtrDok.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_AtrDok.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DGV_AtrDok.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_AtrDok_ID, Me.DGV_AtrDok_Check, Me.DGV_AtrDok_Kod, Me.DGV_AtrDok_Nazwa})
        Me.DGV_AtrDok.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_AtrDok.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_AtrDok.Location = New System.Drawing.Point(3, 25)
        Me.DGV_AtrDok.MultiSelect = False
        Me.DGV_AtrDok.Name = "DGV_AtrDok"
        Me.DGV_AtrDok.ReadOnly = True
        Me.DGV_AtrDok.RowHeadersVisible = False
        Me.DGV_AtrDok.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_AtrDok.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DGV_AtrDok.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_AtrDok.RowTemplate.Height = 18
        Me.DGV_AtrDok.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_AtrDok.Size = New System.Drawing.Size(310, 423)
        Me.DGV_AtrDok.TabIndex = 112
        '
        'Button_Zapisz
        '
        Me.Button_Zapisz.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Zapisz.BackgroundImage = CType(resources.GetObject("Button_Zapisz.BackgroundImage"), System.Drawing.Image)
        Me.Button_Zapisz.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Zapisz.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Zapisz.Image = CType(resources.GetObject("Button_Zapisz.Image"), System.Drawing.Image)
        Me.Button_Zapisz.Location = New System.Drawing.Point(966, 39)
        Me.Button_Zapisz.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_Zapisz.Name = "Button_Zapisz"
        Me.Button_Zapisz.Size = New System.Drawing.Size(40, 40)
        Me.Button_Zapisz.TabIndex = 113
        Me.Button_Zapisz.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Zapisz.UseVisualStyleBackColor = True
        '
        'Button_Odswiez
        '
        Me.Button_Odswiez.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Odswiez.BackgroundImage = CType(resources.GetObject("Button_Odswiez.BackgroundImage"), System.Drawing.Image)
        Me.Button_Odswiez.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Odswiez.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Odswiez.Image = CType(resources.GetObject("Button_Odswiez.Image"), System.Drawing.Image)
        Me.Button_Odswiez.Location = New System.Drawing.Point(966, 85)
        Me.Button_Odswiez.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_Odswiez.Name = "Button_Odswiez"
        Me.Button_Odswiez.Size = New System.Drawing.Size(40, 40)
        Me.Button_Odswiez.TabIndex = 114
        Me.Button_Odswiez.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Odswiez.UseVisualStyleBackColor = True
        '
        'DGV_AtrDok_ID
        '
        Me.DGV_AtrDok_ID.DataPropertyName = "Dea_DeaID"
        Me.DGV_AtrDok_ID.HeaderText = "DGV_Atr_ID"
        Me.DGV_AtrDok_ID.Name = "DGV_AtrDok_ID"
        Me.DGV_AtrDok_ID.ReadOnly = True
        Me.DGV_AtrDok_ID.Visible = False
        '
        'DGV_AtrDok_Check
        '
        Me.DGV_AtrDok_Check.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGV_AtrDok_Check.HeaderText = " "
        Me.DGV_AtrDok_Check.Name = "DGV_AtrDok_Check"
        Me.DGV_AtrDok_Check.ReadOnly = True
        Me.DGV_AtrDok_Check.Width = 16
        '
        'DGV_AtrDok_Kod
        '
        Me.DGV_AtrDok_Kod.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGV_AtrDok_Kod.DataPropertyName = "DeA_Kod"
        Me.DGV_AtrDok_Kod.HeaderText = "Kod"
        Me.DGV_AtrDok_Kod.Name = "DGV_AtrDok_Kod"
        Me.DGV_AtrDok_Kod.ReadOnly = True
        Me.DGV_AtrDok_Kod.Width = 53
        '
        'DGV_AtrDok_Nazwa
        '
        Me.DGV_AtrDok_Nazwa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_AtrDok_Nazwa.DataPropertyName = "DeA_Nazwa"
        Me.DGV_AtrDok_Nazwa.HeaderText = "Nazwa"
        Me.DGV_AtrDok_Nazwa.Name = "DGV_AtrDok_Nazwa"
        Me.DGV_AtrDok_Nazwa.ReadOnly = True
        '
        'DGV_AtrPoz_ID
        '
        Me.DGV_AtrPoz_ID.DataPropertyName = "Dea_DeaID"
        Me.DGV_AtrPoz_ID.HeaderText = "DGV_Atr_ID"
        Me.DGV_AtrPoz_ID.Name = "DGV_AtrPoz_ID"
        Me.DGV_AtrPoz_ID.ReadOnly = True
        Me.DGV_AtrPoz_ID.Visible = False
        '
        'DGV_AtrPoz_Check
        '
        Me.DGV_AtrPoz_Check.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGV_AtrPoz_Check.HeaderText = " "
        Me.DGV_AtrPoz_Check.Name = "DGV_AtrPoz_Check"
        Me.DGV_AtrPoz_Check.ReadOnly = True
        Me.DGV_AtrPoz_Check.Width = 16
        '
        'DGV_AtrPoz_Kod
        '
        Me.DGV_AtrPoz_Kod.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGV_AtrPoz_Kod.DataPropertyName = "DeA_Kod"
        Me.DGV_AtrPoz_Kod.HeaderText = "Kod"
        Me.DGV_AtrPoz_Kod.Name = "DGV_AtrPoz_Kod"
        Me.DGV_AtrPoz_Kod.ReadOnly = True
        Me.DGV_AtrPoz_Kod.Width = 53
        '
        'DGV_AtrPoz_Nazwa
        '
        Me.DGV_AtrPoz_Nazwa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_AtrPoz_Nazwa.DataPropertyName = "DeA_Nazwa"
        Me.DGV_AtrPoz_Nazwa.HeaderText = "Nazwa"
        Me.DGV_AtrPoz_Nazwa.Name = "DGV_AtrPoz_Nazwa"
        Me.DGV_AtrPoz_Nazwa.ReadOnly = True
        '
        'DGV_AtrTwr_ID
        '
        Me.DGV_AtrTwr_ID.DataPropertyName = "Dea_DeaID"
        Me.DGV_AtrTwr_ID.HeaderText = "DGV_Atr_ID"
        Me.DGV_AtrTwr_ID.Name = "DGV_AtrTwr_ID"
        Me.DGV_AtrTwr_ID.ReadOnly = True
        Me.DGV_AtrTwr_ID.Visible = False
        '
        'DGV_AtrTwr_Check
        '
        Me.DGV_AtrTwr_Check.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGV_AtrTwr_Check.HeaderText = " "
        Me.DGV_AtrTwr_Check.Name = "DGV_AtrTwr_Check"
        Me.DGV_AtrTwr_Check.ReadOnly = True
        Me.DGV_AtrTwr_Check.Width = 16
        '
        'DGV_AtrTwr_Kod
        '
        Me.DGV_AtrTwr_Kod.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGV_AtrTwr_Kod.DataPropertyName = "DeA_Kod"
        Me.DGV_AtrTwr_Kod.HeaderText = "Kod"
        Me.DGV_AtrTwr_Kod.Name = "DGV_AtrTwr_Kod"
        Me.DGV_AtrTwr_Kod.ReadOnly = True
        Me.DGV_AtrTwr_Kod.Width = 53
        '
        'DGV_AtrTwr_Nazwa
        '
        Me.DGV_AtrTwr_Nazwa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_AtrTwr_Nazwa.DataPropertyName = "DeA_Nazwa"
        Me.DGV_AtrTwr_Nazwa.HeaderText = "Nazwa"
        Me.DGV_AtrTwr_Nazwa.Name = "DGV_AtrTwr_Nazwa"
        Me.DGV_AtrTwr_Nazwa.ReadOnly = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(271, 13)
        Me.Label4.TabIndex = 114
        Me.Label4.Text = "Zaznacz atrybuty, które mają być wyświetlane."
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1015, 524)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button_Odswiez)
        Me.Controls.Add(Me.Button_Zapisz)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "Form3"
        Me.Text = "Form3"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.Button_Zapisz, 0)
        Me.Controls.SetChildIndex(Me.Button_Odswiez, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.DGV_AtrTwr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DGV_AtrPoz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DGV_AtrDok, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents DGV_AtrDok As System.Windows.Forms.DataGridView
    Public WithEvents Button_Zapisz As System.Windows.Forms.Button
    Public WithEvents DGV_AtrTwr As System.Windows.Forms.DataGridView
    Public WithEvents DGV_AtrPoz As System.Windows.Forms.DataGridView
    Public WithEvents Button_Odswiez As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DGV_AtrTwr_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_AtrTwr_Check As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DGV_AtrTwr_Kod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_AtrTwr_Nazwa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_AtrPoz_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_AtrPoz_Check As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DGV_AtrPoz_Kod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_AtrPoz_Nazwa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_AtrDok_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_AtrDok_Check As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DGV_AtrDok_Kod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_AtrDok_Nazwa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
