' Part of a user control that pairs a grid with a tree view: it exposes the current cell, grid row
' and tree node as read-only properties, and sets up its print options. The print button and each
' context-menu item all go to one shared handler, Drukuj_Opcje, and each carries a Drukuj_Tag that
' names the report file to print.
Option Explicit On
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports JK_Bibliotekax_4.Module_JK_Funkcje
Imports JK_Bibliotekax_4.JK_Rejestry
Imports System.Drawing.Printing

Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl

    Public WithEvents TextBox_Szukaj As System.Windows.Forms.TextBox
    Public WithEvents TextBox_Filtruj As System.Windows.Forms.TextBox
    Public WithEvents Button_Wyprodukowano As System.Windows.Forms.Button

    ''' <summary>
    ''' These read-only accessors return the backing fields, so callers can read the current
    ''' selection but cannot replace it.
    ''' </summary>
    Public ReadOnly Property Current_Cell As DataGridViewCell
        Get
            Return _Current_Cell
        End Get
    End Property

    Public ReadOnly Property Current_DGV_Row As DataGridViewRow
        Get
            Return _Current_DGV_Row
        End Get
    End Property

    Public ReadOnly Property Current_TreeNode As TreeNode
        Get
            Return _Current_TreeNode
        End Get
    End Property

    Private Sub Inicjuj_Drukuj_Opcje()

        AddHandler Me.Button_Drukuj.Click, AddressOf Me.Drukuj_Opcje

        ' Each tag starts with an empty parameter list and selection formula. The button and the
        ' first menu item name the same report file.
        Me.Button_Drukuj.Tag = New Drukuj_Tag With {.File_RPT = "ZapotrzebowanieRO1.RPT", .Param_Array = New ArrayList, .SelectionFormula = ""}

        Dim TS_MI As ToolStripItem = Me.CMS_DrukujOpcje.Items.Add("Zapotrzebowanie", My.Resources.Resources.Dokument_16x16_niebieski, AddressOf Me.Drukuj_Opcje)
        TS_MI.Tag = New Drukuj_Tag With {.File_RPT = "ZapotrzebowanieRO1.RPT", .Param_Array = New ArrayList, .SelectionFormula = ""}

        ' Both settings are trimmed. The label's report path joins the folder, passed through
        ' JK_LastChar with a backslash, and the label name.
        Dim RPT_ETY_FOLDER As String = Rejestr_Odczytaj("Ścieżka do folderu etykiet", False).ToString.Trim
        Dim RPT_Etykieta As String = Rejestr_Odczytaj("Nazwa etykiety", False).ToString.Trim

        TS_MI = Me.CMS_DrukujOpcje.Items.Add("Etykieta (ilość x 1)", My.Resources.Resources.Kod_Kreskowy_EAN_32x32, AddressOf Me.Drukuj_Opcje)
        TS_MI.Tag = New Drukuj_Tag With {.File_RPT = JK_LastChar(RPT_ETY_FOLDER, "\") & RPT_Etykieta, .Param_Array = New ArrayList, .SelectionFormula = ""}

        ' This tag matches the previous item's exactly, so the two label entries differ only in
        ' their menu text.
        TS_MI = Me.CMS_DrukujOpcje.Items.Add("Etykieta (ilość wymagana)", My.Resources.Resources.Kod_Kreskowy_EAN_32x32, AddressOf Me.Drukuj_Opcje)
        TS_MI.Tag = New Drukuj_Tag With {.File_RPT = JK_LastChar(RPT_ETY_FOLDER, "\") & RPT_Etykieta, .Param_Array = New ArrayList, .SelectionFormula = ""}

    End Sub

End Class
