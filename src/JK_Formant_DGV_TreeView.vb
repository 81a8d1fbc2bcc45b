Imports System.ComponentModel
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' wParam is declared as Boolean so callers can pass True or False directly. With WM_SETREDRAW,
    ''' False stops painting of the window given by hWnd and True turns it back on. A Declare or
    ''' DllImport target must be Shared.
    ''' </summary>
    <Runtime.InteropServices.DllImport("user32.dll")>
    Private Shared Function SendMessage(ByVal hWnd As System.IntPtr, ByVal wMsg As Integer, ByVal wParam As Boolean, ByVal lParam As Integer) As Integer
    End Function

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' On the finalizer path disposing is False, and other managed objects must not be
            ' touched there, so the component list is released only on an explicit Dispose.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base control is disposed even if disposing the component
            ' list throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button_FiltrujKasuj As System.Windows.Forms.Button
    Friend WithEvents CheckBox_TZ As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Filtruj As System.Windows.Forms.Button
    Friend WithEvents GroupBox_Szukaj As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_Zdjecia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HScrollBar_Zdjecia As System.Windows.Forms.HScrollBar
    Friend WithEvents FlowLayoutPanel_Zdjecia As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TSMI_Zdjecia_PobierzTeraz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Zdjecia_ZatrzymajPobieranie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Zdjecia_UruchomPobieranie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Column_TreeView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_TreeView_Key As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_TreeView_Key_CRC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TSMI_Rozwin1Poziom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' These settings are public fields, not properties, so the designer's Properties window does
    ''' not list them and they must be set in code.
    ''' </summary>
    Public Button_Wyprodukowano_Visible As Boolean

    ''' <summary>
    ''' referencja do panelu w którym umieszczony jest formant
    ''' </summary>
    Public Parent_Panel_PrzyciskiDGVTree As Panel

    Private _pokazywac_zdjecia_zapisane_w_folderze As Boolean

    Private _Current_Cell As DataGridViewCell


    ''' <summary>
    ''' These stay Nothing until DGV_TreeView_Init reads the status lists.
    ''' </summary>
    Private pStatusy_pR1() As String
    Private pStatusy_pR2_3() As String
    Private pStatusy_pR_Atr() As String

    Private _Current_DGV_Row As DataGridViewRow
    Private _Current_TreeNode As TreeNode

    ''' <summary>
    ''' Win32 message number for WM_SETREDRAW. While redraw is switched off, the window does not
    ''' repaint at all, so every call passing False must be matched by one passing True, including
    ''' on error paths, or the control stays frozen on screen.
    ''' </summary>
    Private Const WM_SETREDRAW As Integer = 11


    Private _Current_Foto As Image

    Private _Puste_32x32 As Image
    Private _CheckBox_Checked_16x16 As Image
    Private _CheckBox_UnChecked_16x16 As Image
    Private _Tree_Plus_32x32 As Image
    Private _Tree_Minus_32x32 As Image

    ' Zmienna pozwala na wydzielenie kolumny do zastosowania formatowania liczb na każdym z poziomów treeView
    ' parametry atrybutu Towar - dla każdej grupy towarów parametry tego atrybtytu przechowywane są bez względu na ustawienia Filtrów
    Private Produkcja_Atrybuty_ID_Atrybutu_Towaru As Integer

    Private pTab3_0 As DataTable

    Private _Kolumny As KolumnyClass

    Private TreeView_CheckedRows As TreeView_CheckedRows_Class

    Private _Ustawienie_Flagi_Tag As NodeTag
    Private _Ustawienie_Flagi_towar As Boolean
    Private _Ustawienie_Flagi_prosty As Boolean
    Private _Ustawienie_Flagi_dost As Boolean
    Private _Ustawienie_Flagi_ppNode As TreeNode

    Private pTab_1_Atr As DataTable
    Private pTab_1_Atr_View As DataView
    ' Rozszerzenie - uwzględnienie atrybutów dla poziomu 2 TreeView
    Private pTab_2_Atr As DataTable
    Private pTab_2_Atr_View As DataView
    ' Rozszerzenie - uwzględnienie atrybutów dla poziomu 3 TreeView
    Private pTab_3_Atr As DataTable
    Private pTab_3_Atr_View As DataView

End Class
