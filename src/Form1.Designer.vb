<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.Panel_Gora = New System.Windows.Forms.Panel()
        Me.Label_Od = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label_Do = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox_Ukryj_Dok_bez_poz_do_kompletacji = New System.Windows.Forms.CheckBox()
        Me.CheckBox_PokazBezDostepnychSkladnikow = New System.Windows.Forms.CheckBox()
        Me.Button_Mapowanie = New System.Windows.Forms.Button()
        Me.Button_Atrybuty = New System.Windows.Forms.Button()
        Me.Button_Akceptacja = New System.Windows.Forms.Button()
        Me.JK_Formant_DGV_TreeView1 = New JK_DRADETRO_Kompletacja.JK_Formant_DGV_TreeView()
        Me.TS_ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.Panel_Gora.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_Gora
        '
        Me.Panel_Gora.Controls.Add(Me.Label_Od)
        Me.Panel_Gora.Controls.Add(Me.DateTimePicker2)
        Me.Panel_Gora.Controls.Add(Me.Label_Do)
        Me.Panel_Gora.Controls.Add(Me.DateTimePicker1)
        Me.Panel_Gora.Controls.Add(Me.CheckBox_Ukryj_Dok_bez_poz_do_kompletacji)
        Me.Panel_Gora.Controls.Add(Me.CheckBox_PokazBezDostepnychSkladnikow)
        Me.Panel_Gora.Controls.Add(Me.Button_Mapowanie)
        Me.Panel_Gora.Controls.Add(Me.Button_Atrybuty)
        Me.Panel_Gora.Controls.Add(Me.Button_Akceptacja)
        Me.Panel_Gora.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Gora.Name = "Panel_Gora"
        Me.Panel_Gora.Size = New System.Drawing.Size(1100, 58)
        '
        'Label_Od
        '
        Me.Label_Od.Location = New System.Drawing.Point(6, 9)
        Me.Label_Od.Name = "Label_Od"
        Me.Label_Od.Size = New System.Drawing.Size(80, 17)
        Me.Label_Od.Text = "Data od:"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker2.Location = New System.Drawing.Point(88, 6)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(110, 20)
        '
        'Label_Do
        '
        Me.Label_Do.Location = New System.Drawing.Point(6, 35)
        Me.Label_Do.Name = "Label_Do"
        Me.Label_Do.Size = New System.Drawing.Size(80, 17)
        Me.Label_Do.Text = "Data do:"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker1.Location = New System.Drawing.Point(88, 32)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(110, 20)
        '
        'CheckBox_Ukryj_Dok_bez_poz_do_kompletacji
        '
        Me.CheckBox_Ukryj_Dok_bez_poz_do_kompletacji.Location = New System.Drawing.Point(214, 6)
        Me.CheckBox_Ukryj_Dok_bez_poz_do_kompletacji.Name = "CheckBox_Ukryj_Dok_bez_poz_do_kompletacji"
        Me.CheckBox_Ukryj_Dok_bez_poz_do_kompletacji.Size = New System.Drawing.Size(330, 20)
        Me.CheckBox_Ukryj_Dok_bez_poz_do_kompletacji.Text = "Ukryj dokumenty bez pozycji do kompletacji"
        '
        'CheckBox_PokazBezDostepnychSkladnikow
        '
        Me.CheckBox_PokazBezDostepnychSkladnikow.Checked = True
        Me.CheckBox_PokazBezDostepnychSkladnikow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_PokazBezDostepnychSkladnikow.Location = New System.Drawing.Point(214, 32)
        Me.CheckBox_PokazBezDostepnychSkladnikow.Name = "CheckBox_PokazBezDostepnychSkladnikow"
        Me.CheckBox_PokazBezDostepnychSkladnikow.Size = New System.Drawing.Size(330, 20)
        Me.CheckBox_PokazBezDostepnychSkladnikow.Text = "Pokaż dokumenty bez dostępnych składników"
        '
        'Button_Mapowanie
        '
        Me.Button_Mapowanie.Location = New System.Drawing.Point(560, 6)
        Me.Button_Mapowanie.Name = "Button_Mapowanie"
        Me.Button_Mapowanie.Size = New System.Drawing.Size(170, 46)
        Me.Button_Mapowanie.Text = "Mapowanie atrybutów"
        '
        'Button_Atrybuty
        '
        Me.Button_Atrybuty.Location = New System.Drawing.Point(736, 6)
        Me.Button_Atrybuty.Name = "Button_Atrybuty"
        Me.Button_Atrybuty.Size = New System.Drawing.Size(170, 46)
        Me.Button_Atrybuty.Text = "Wyświetlane atrybuty"
        '
        'Button_Akceptacja
        '
        Me.Button_Akceptacja.Location = New System.Drawing.Point(912, 6)
        Me.Button_Akceptacja.Name = "Button_Akceptacja"
        Me.Button_Akceptacja.Size = New System.Drawing.Size(170, 46)
        Me.Button_Akceptacja.Text = "Akceptacja kompletacji"
        '
        'JK_Formant_DGV_TreeView1
        '
        Me.JK_Formant_DGV_TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JK_Formant_DGV_TreeView1.Name = "JK_Formant_DGV_TreeView1"
        '
        'TS_ProgressBar
        '
        Me.TS_ProgressBar.Name = "TS_ProgressBar"
        Me.TS_ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.TS_ProgressBar.Visible = False
        Me.SS_Dolny.Items.Add(Me.TS_ProgressBar)
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1100, 640)
        Me.Controls.Add(Me.Panel_Gora)
        Me.Controls.Add(Me.JK_Formant_DGV_TreeView1)
        Me.Controls.SetChildIndex(Me.Panel_Gora, 0)
        Me.Controls.SetChildIndex(Me.JK_Formant_DGV_TreeView1, 0)
        Me.Name = "Form1"
        Me.Text = "JK DRADETRO Kompletacja"
        Me.Panel_Gora.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel_Gora As System.Windows.Forms.Panel
    Friend WithEvents Label_Od As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label_Do As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox_Ukryj_Dok_bez_poz_do_kompletacji As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_PokazBezDostepnychSkladnikow As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Mapowanie As System.Windows.Forms.Button
    Friend WithEvents Button_Atrybuty As System.Windows.Forms.Button
    Friend WithEvents Button_Akceptacja As System.Windows.Forms.Button
    Friend WithEvents JK_Formant_DGV_TreeView1 As JK_DRADETRO_Kompletacja.JK_Formant_DGV_TreeView
    Friend WithEvents TS_ProgressBar As System.Windows.Forms.ToolStripProgressBar
End Class
