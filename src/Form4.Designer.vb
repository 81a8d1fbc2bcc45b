<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form4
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form4))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Button_Produkuj_PA_FS_Opcje = New System.Windows.Forms.Button()
        Me.Button_Kompletuj_Opcje = New System.Windows.Forms.Button()
        Me.Button_Produkuj_PA_FS = New System.Windows.Forms.Button()
        Me.Button_Kompletuj = New System.Windows.Forms.Button()
        Me.DGV_Poz = New System.Windows.Forms.DataGridView()
        Me.Tre_Ilosc = New JK_Bibliotekax_4.JK_DGV_NUD_Column()
        Me.Button_Odswiez = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DGV_Dok = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.DGV_Poz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DGV_Dok, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        '_Form_Opcje
        '
        Me._Form_Opcje.Location = New System.Drawing.Point(176, 216)
        '
        'Button_Produkuj_PA_FS_Opcje
        '
        Me.Button_Produkuj_PA_FS_Opcje.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Produkuj_PA_FS_Opcje.BackgroundImage = CType(resources.GetObject("Button_Produkuj_PA_FS_Opcje.BackgroundImage"), System.Drawing.Image)
        Me.Button_Produkuj_PA_FS_Opcje.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Produkuj_PA_FS_Opcje.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Produkuj_PA_FS_Opcje.Image = CType(resources.GetObject("Button_Produkuj_PA_FS_Opcje.Image"), System.Drawing.Image)
        Me.Button_Produkuj_PA_FS_Opcje.Location = New System.Drawing.Point(695, 426)
        Me.Button_Produkuj_PA_FS_Opcje.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.Button_Produkuj_PA_FS_Opcje.Name = "Button_Produkuj_PA_FS_Opcje"
        Me.Button_Produkuj_PA_FS_Opcje.Size = New System.Drawing.Size(18, 55)
        Me.Button_Produkuj_PA_FS_Opcje.TabIndex = 126
        Me.Button_Produkuj_PA_FS_Opcje.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Produkuj_PA_FS_Opcje.UseVisualStyleBackColor = True
        Me.Button_Produkuj_PA_FS_Opcje.Visible = False
        '
        'Button_Kompletuj_Opcje
        '
        Me.Button_Kompletuj_Opcje.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Kompletuj_Opcje.BackgroundImage = CType(resources.GetObject("Button_Kompletuj_Opcje.BackgroundImage"), System.Drawing.Image)
        Me.Button_Kompletuj_Opcje.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Kompletuj_Opcje.Enabled = False
        Me.Button_Kompletuj_Opcje.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Kompletuj_Opcje.Image = CType(resources.GetObject("Button_Kompletuj_Opcje.Image"), System.Drawing.Image)
        Me.Button_Kompletuj_Opcje.Location = New System.Drawing.Point(888, 426)
        Me.Button_Kompletuj_Opcje.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.Button_Kompletuj_Opcje.Name = "Button_Kompletuj_Opcje"
        Me.Button_Kompletuj_Opcje.Size = New System.Drawing.Size(18, 55)
        Me.Button_Kompletuj_Opcje.TabIndex = 125
        Me.Button_Kompletuj_Opcje.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Kompletuj_Opcje.UseVisualStyleBackColor = True
        '
        'Button_Produkuj_PA_FS
        '
        Me.Button_Produkuj_PA_FS.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Produkuj_PA_FS.BackgroundImage = CType(resources.GetObject("Button_Produkuj_PA_FS.BackgroundImage"), System.Drawing.Image)
        Me.Button_Produkuj_PA_FS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Produkuj_PA_FS.Image = CType(resources.GetObject("Button_Produkuj_PA_FS.Image"), System.Drawing.Image)
        Me.Button_Produkuj_PA_FS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_Produkuj_PA_FS.Location = New System.Drawing.Point(581, 426)
        Me.Button_Produkuj_PA_FS.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_Produkuj_PA_FS.Name = "Button_Produkuj_PA_FS"
        Me.Button_Produkuj_PA_FS.Size = New System.Drawing.Size(114, 55)
        Me.Button_Produkuj_PA_FS.TabIndex = 124
        Me.Button_Produkuj_PA_FS.Text = "Generuj dokument WZ/PA/FS"
        Me.Button_Produkuj_PA_FS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Produkuj_PA_FS.UseVisualStyleBackColor = True
        Me.Button_Produkuj_PA_FS.Visible = False
        '
        'Button_Kompletuj
        '
        Me.Button_Kompletuj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Kompletuj.BackgroundImage = CType(resources.GetObject("Button_Kompletuj.BackgroundImage"), System.Drawing.Image)
        Me.Button_Kompletuj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Kompletuj.Image = CType(resources.GetObject("Button_Kompletuj.Image"), System.Drawing.Image)
        Me.Button_Kompletuj.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_Kompletuj.Location = New System.Drawing.Point(774, 426)
        Me.Button_Kompletuj.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_Kompletuj.Name = "Button_Kompletuj"
        Me.Button_Kompletuj.Size = New System.Drawing.Size(114, 55)
        Me.Button_Kompletuj.TabIndex = 123
        Me.Button_Kompletuj.Text = "Akceptuj"
        Me.Button_Kompletuj.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Kompletuj.UseVisualStyleBackColor = True
        '
        'DGV_Poz
        '
        Me.DGV_Poz.AccessibleName = ""
        Me.DGV_Poz.AllowUserToAddRows = False
        Me.DGV_Poz.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Poz.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGV_Poz.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Poz.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_Poz.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Poz.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Poz.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DGV_Poz.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Tre_Ilosc})
        Me.DGV_Poz.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Poz.Location = New System.Drawing.Point(3, 22)
        Me.DGV_Poz.MultiSelect = False
        Me.DGV_Poz.Name = "DGV_Poz"
        Me.DGV_Poz.RowHeadersVisible = False
        Me.DGV_Poz.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Poz.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DGV_Poz.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Poz.RowTemplate.Height = 18
        Me.DGV_Poz.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Poz.Size = New System.Drawing.Size(584, 343)
        Me.DGV_Poz.TabIndex = 127
        '
        'Tre_Ilosc
        '
        Me.Tre_Ilosc.DataPropertyName = "Tre_Ilosc"
        Me.Tre_Ilosc.DecimalPlaces = 0
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Tre_Ilosc.DefaultCellStyle = DataGridViewCellStyle4
        Me.Tre_Ilosc.HeaderText = "Ilość akceptowana"
        Me.Tre_Ilosc.Maximum = 9999999
        Me.Tre_Ilosc.Minimum = 1
        Me.Tre_Ilosc.Name = "Tre_Ilosc"
        Me.Tre_Ilosc.Width = 148
        '
        'Button_Odswiez
        '
        Me.Button_Odswiez.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Odswiez.BackgroundImage = CType(resources.GetObject("Button_Odswiez.BackgroundImage"), System.Drawing.Image)
        Me.Button_Odswiez.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Odswiez.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Odswiez.Image = CType(resources.GetObject("Button_Odswiez.Image"), System.Drawing.Image)
        Me.Button_Odswiez.Location = New System.Drawing.Point(18, 426)
        Me.Button_Odswiez.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Button_Odswiez.Name = "Button_Odswiez"
        Me.Button_Odswiez.Size = New System.Drawing.Size(55, 55)
        Me.Button_Odswiez.TabIndex = 128
        Me.Button_Odswiez.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Odswiez.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 13)
        Me.Label1.TabIndex = 129
        Me.Label1.Text = "Akceptacja produkcji PWP/RWS"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Location = New System.Drawing.Point(15, 52)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(891, 368)
        Me.SplitContainer1.SplitterDistance = 297
        Me.SplitContainer1.TabIndex = 130
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.DGV_Dok)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(297, 368)
        Me.Panel2.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(291, 13)
        Me.Label2.TabIndex = 130
        Me.Label2.Text = "Lista dokumentów PWP"
        '
        'DGV_Dok
        '
        Me.DGV_Dok.AccessibleName = ""
        Me.DGV_Dok.AllowUserToAddRows = False
        Me.DGV_Dok.AllowUserToDeleteRows = False
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Dok.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.DGV_Dok.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Dok.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_Dok.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Dok.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Dok.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DGV_Dok.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Dok.Location = New System.Drawing.Point(3, 22)
        Me.DGV_Dok.MultiSelect = False
        Me.DGV_Dok.Name = "DGV_Dok"
        Me.DGV_Dok.RowHeadersVisible = False
        Me.DGV_Dok.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Dok.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.DGV_Dok.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Dok.RowTemplate.Height = 18
        Me.DGV_Dok.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Dok.Size = New System.Drawing.Size(291, 343)
        Me.DGV_Dok.TabIndex = 128
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.DGV_Poz)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(590, 368)
        Me.Panel1.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(584, 13)
        Me.Label3.TabIndex = 131
        Me.Label3.Text = "Pozycje dokumentu PWP"
        '
        'Form4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(918, 519)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button_Odswiez)
        Me.Controls.Add(Me.Button_Produkuj_PA_FS_Opcje)
        Me.Controls.Add(Me.Button_Kompletuj_Opcje)
        Me.Controls.Add(Me.Button_Produkuj_PA_FS)
        Me.Controls.Add(Me.Button_Kompletuj)
        Me.Name = "Form4"
        Me.Text = "Form4"
        Me.Controls.SetChildIndex(Me.Button_Kompletuj, 0)
        Me.Controls.SetChildIndex(Me.Button_Produkuj_PA_FS, 0)
        Me.Controls.SetChildIndex(Me.Button_Kompletuj_Opcje, 0)
        Me.Controls.SetChildIndex(Me.Button_Produkuj_PA_FS_Opcje, 0)
        Me.Controls.SetChildIndex(Me.Button_Odswiez, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.SplitContainer1, 0)
        CType(Me.DGV_Poz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.DGV_Dok, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Button_Produkuj_PA_FS_Opcje As System.Windows.Forms.Button
    Public WithEvents Button_Kompletuj_Opcje As System.Windows.Forms.Button
    Friend WithEvents Button_Produkuj_PA_FS As System.Windows.Forms.Button
    Friend WithEvents Button_Kompletuj As System.Windows.Forms.Button
    Public WithEvents DGV_Poz As System.Windows.Forms.DataGridView
    Public WithEvents Button_Odswiez As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DGV_Poz_Produkcja As JK_Bibliotekax_4.JK_DGV_NUD_Column
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents DGV_Dok As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Tre_Ilosc As JK_Bibliotekax_4.JK_DGV_NUD_Column
End Class
