' Lets the user choose which attribute definitions are shown for documents, positions and goods,
' each in its own grid with a check column. Loading runs Oswiez, which fills the three grids from
' cdn.DefAtrybuty and ticks the rows whose IDs appear in the matching stored comma-separated
' lists. Every click in a grid at once rewrites that grid's ID list through Rejestr_Zapisz, so no
' separate save step is needed.
Imports JK_Bibliotekax_4
Public Class Form3

    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        SS_Gorny.Visible = True
        SS_Dolny.Visible = False

        ' Colours are applied before the grids are filled, and Oswiez then shows its wait form
        ' over the coloured window.
        Module_JK_Funkcje.FormKolory()

        Oswiez()

    End Sub
    Private Sub Button_Zapisz_Click(sender As Object, e As EventArgs) Handles Button_Zapisz.Click
        ' Nothing is written here, because each check click has already stored its grid's
        ' selection. Closing only reapplies colours.
        Module_JK_Funkcje.FormKolory()
        Me.Close()
    End Sub
    Private Sub Button_Odswiez_Click(sender As Object, e As EventArgs) Handles Button_Odswiez.Click
        Module_JK_Funkcje.FormKolory()
        ' Re-querying rebinds all three grids and sets every check cell again from the stored
        ' lists.
        Oswiez()
    End Sub

    'Dokument
    Private Sub DGV_AtrDok_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_AtrDok.CellContentClick
    End Sub
    Private Sub DGV_AtrDok_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_AtrDok.CellMouseClick
        ' Only data rows toggle, since the header row has index -1, and only in the check column.
        ' A cell still holding Nothing counts as unticked and becomes True.
        If e.RowIndex > -1 And e.ColumnIndex = DGV_AtrDok_Check.Index Then
            If IsNothing(DGV_AtrDok.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                DGV_AtrDok.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True
            Else
                DGV_AtrDok.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Not DGV_AtrDok.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            End If
        End If


        ' This rebuild runs on every click in the grid, even outside the check column, so the
        ' written value follows the current ticks. Example: rows with IDs 5 and 12 ticked give
        ' "5,12". No ticked rows give an empty string.
        Dim Ulubiony_Lista As New List(Of String)

        For Each wiersz As DataGridViewRow In DGV_AtrDok.Rows
            If wiersz.Cells(DGV_AtrDok_Check.Index).Value = True Then
                Ulubiony_Lista.Add(wiersz.Cells(DGV_AtrDok_ID.Index).Value.ToString)
            End If
        Next

        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("Pokazuj atrybuty dokumentu (DeaID)", String.Join(",", Ulubiony_Lista), False)


    End Sub
    'Pozycje
    Private Sub DGV_AtrPoz_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_AtrPoz.CellContentClick
    End Sub
    Private Sub DGV_AtrPoz_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_AtrPoz.CellMouseClick
        If e.RowIndex > -1 And e.ColumnIndex = DGV_AtrPoz_Check.Index Then
            If IsNothing(DGV_AtrPoz.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                DGV_AtrPoz.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True
            Else
                DGV_AtrPoz.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Not DGV_AtrPoz.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            End If
        End If

        ' Same toggle-and-store steps as the document grid, written under the positions key.
        Dim Ulubiony_Lista As New List(Of String)

        For Each wiersz As DataGridViewRow In DGV_AtrPoz.Rows
            If wiersz.Cells(DGV_AtrPoz_Check.Index).Value = True Then
                Ulubiony_Lista.Add(wiersz.Cells(DGV_AtrPoz_ID.Index).Value.ToString)
            End If
        Next

        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("Pokazuj atrybuty pozycji (DeaID)", String.Join(",", Ulubiony_Lista), False)
    End Sub
    'Towar
    Private Sub DGV_AtrTwr_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_AtrTwr.CellContentClick
    End Sub
    Private Sub DGV_AtrTwr_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_AtrTwr.CellMouseClick
        If e.RowIndex > -1 And e.ColumnIndex = DGV_AtrTwr_Check.Index Then
            If IsNothing(DGV_AtrTwr.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                DGV_AtrTwr.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True
            Else
                DGV_AtrTwr.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Not DGV_AtrTwr.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            End If
        End If

        ' Same steps again for the goods grid and its own key.
        Dim Ulubiony_Lista As New List(Of String)

        For Each wiersz As DataGridViewRow In DGV_AtrTwr.Rows
            If wiersz.Cells(DGV_AtrTwr_Check.Index).Value = True Then
                Ulubiony_Lista.Add(wiersz.Cells(DGV_AtrTwr_ID.Index).Value.ToString)
            End If
        Next

        JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("Pokazuj atrybuty towaru (DeaID)", String.Join(",", Ulubiony_Lista), False)
    End Sub

    Private Sub Oswiez()
        'wait
        Dim JK_Wait_Form = New JK_Wait
        ' DoEvents before and after Show lets the wait form paint before the queries below hold
        ' the UI thread.
        Application.DoEvents()
        JK_Wait_Form.Show(Me)
        JK_Wait_Form.Width = 120
        JK_Wait_Form.Height = 120
        ' Centres the 120 by 120 wait form on this window, using integer division for the halves.
        JK_Wait_Form.Top = Me.Top + (Me.Height \ 2) - (JK_Wait_Form.Height \ 2)
        JK_Wait_Form.Left = Me.Left + (Me.Width \ 2) - (JK_Wait_Form.Width \ 2)
        JK_Wait_Form.Focus()
        Application.DoEvents()

        Dim AtrybutyDokument As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("DeA_DeAId, DeA_Kod, DeA_Nazwa",
                "cdn.DefAtrybuty", " DeA_Typ = 4 ", " DeA_Kod ", False, 0)
        ' Column generation is off, so only the columns defined on the grid appear and the check
        ' and ID column indexes stay fixed.
        DGV_AtrDok.AutoGenerateColumns = False
        DGV_AtrDok.DataSource = AtrybutyDokument

        For Each wiersz As DataGridViewRow In DGV_AtrDok.Rows
            ' Split turns the stored list into whole IDs, so Contains matches exact elements. With
            ' "12,40" stored, ID 40 is ticked but ID 4 is not. Each row is set to True or False,
            ' so no check cell is left as Nothing.
            If Rejestr_Pokazuj_atrybuty_dokumentu.ToString.Split(",").Contains(CStr(wiersz.Cells(DGV_AtrDok_ID.Index).Value)) Then
                wiersz.Cells(DGV_AtrDok_Check.Index).Value = True
            Else
                wiersz.Cells(DGV_AtrDok_Check.Index).Value = False
            End If
        Next

        Dim AtrybutyPozycja As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("DeA_DeAId, DeA_Kod, DeA_Nazwa",
                "cdn.DefAtrybuty", " DeA_Typ = 1 ", " DeA_Kod ", False, 0)
        DGV_AtrPoz.AutoGenerateColumns = False
        DGV_AtrPoz.DataSource = AtrybutyPozycja

        For Each wiersz As DataGridViewRow In DGV_AtrPoz.Rows
            If Rejestr_Pokazuj_atrybuty_pozycji.ToString.Split(",").Contains(CStr(wiersz.Cells(DGV_AtrPoz_ID.Index).Value)) Then
                wiersz.Cells(DGV_AtrPoz_Check.Index).Value = True
            Else
                wiersz.Cells(DGV_AtrPoz_Check.Index).Value = False
            End If
        Next

        ' Uses the same filter as the positions query, but this grid gets its own DataTable and is
        ' ticked from its own stored list.
        Dim AtrybutyTowar As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("DeA_DeAId, DeA_Kod, DeA_Nazwa",
                "cdn.DefAtrybuty", " DeA_Typ = 1 ", " DeA_Kod ", False, 0)
        DGV_AtrTwr.AutoGenerateColumns = False
        DGV_AtrTwr.DataSource = AtrybutyTowar

        For Each wiersz As DataGridViewRow In DGV_AtrTwr.Rows
            If Rejestr_Pokazuj_atrybuty_towaru.ToString.Split(",").Contains(CStr(wiersz.Cells(DGV_AtrTwr_ID.Index).Value)) Then
                wiersz.Cells(DGV_AtrTwr_Check.Index).Value = True
            Else
                wiersz.Cells(DGV_AtrTwr_Check.Index).Value = False
            End If
        Next
        ' The wait form is closed only after all three grids are filled and ticked.
        JK_Wait_Form.Close()
    End Sub

End Class
