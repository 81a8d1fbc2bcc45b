''' <summary>
''' A form for reviewing and accepting stock documents. The upper grid lists CDN.TraNag headers of
''' kind 317000 that are still in the buffer. Selecting a header loads its CDN.TraElem lines into
''' the lower grid, where only the quantity column can be edited. Edits set a dirty flag, and the
''' user is asked to save them before switching document, accepting or closing. Saving and accepting
''' both log in through the CDN COM objects, load each document by TrN_TrNID, change it, call Save
''' on the session and log out, writing progress to the shared status window.
''' </summary>
Public Class Form4
    Inherits JK_Bibliotekax_4.Form_Pusta
    ''' <summary>
    ''' Stays True until both grids are built at the end of Me_Load, so DGV_Dok_SelectionChanged
    ''' ignores selection events raised while pg is still Nothing.
    ''' </summary>
    Private _load As Boolean = True
    Private pg As JK_Bibliotekax_4.JKDGV_Class
    ''' <summary>
    ''' Dirty flag for the lower grid. It is set by DGV_Poz_CellEndEdit and cleared after a
    ''' successful save or whenever another document is selected.
    ''' </summary>
    Private _Byly_Zmiany As Boolean = False
    ''' <summary>
    ''' Cell value captured when editing starts, so CellEndEdit can tell a real change from
    ''' re-entering the same number.
    ''' </summary>
    Private _Poprzednia_Wartosc_Cell_Value_ As Object
    ''' <summary>
    ''' Id and full number of the document whose lines are shown in DGV_Poz. Zapisz_Zmiany_W_PWP
    ''' uses these instead of the current selection, because by then the selection may already point
    ''' to another document.
    ''' </summary>
    Private _Poprzednie_TrnID As Object
    Private _Poprzednie_NumerPelny As Object

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' If unsaved quantities exist, the user is asked whether to save them first. The End statement
    ''' then terminates the whole application, not just this form.
    ''' </summary>
    Private Sub Me_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If _Byly_Zmiany = True Then
            If JK_Bibliotekax_4.Module_Komunikat.JK_Komunikat(6, 16, "", "||Wprowadzono zmiany w dokumencie, czy zapisać te zmiany?", _
                                   "Tak, zapisz", 11, "Nie", 21) = JK_Bibliotekax_4.Module_Komunikat.JK_Komunikat_DialogResult_Enum.Tak Then
                JK_Bibliotekax_4.Module_JK_Funkcje.oo()
                Zapisz_Zmiany_W_PWP()
            End If
        End If
        End
    End Sub

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Ustaw_Tytul_Formatki("Akceptacja kompletacja z ogranieczeniem towarów.")
        Dim kol_dok As New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class
        With kol_dok
            .AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {.DGV_TylkoDoOdczytu = True, .SQL_DataColumn_Select = "Trn_NumerPelny", .SQL_DataColumn_Alias = "Trn_NumerPelny", .DGV_ColumnHeaderText = "Dokument", .DGV_WrapMode = False, .DGV_DomyslnieWidoczna = True, .DGV_CellAlignment = DataGridViewContentAlignment.MiddleLeft})
            .AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {.DGV_TylkoDoOdczytu = True, .SQL_DataColumn_Select = "TrN_DataDok", .SQL_DataColumn_Alias = "TrN_DataDok", .DGV_ColumnHeaderText = "Data", .DGV_WrapMode = False, .DGV_DomyslnieWidoczna = True, .DGV_CellAlignment = DataGridViewContentAlignment.BottomRight, .DGV_Display_Format = "yyyy-MM-dd"})
            .AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {.DGV_TylkoDoOdczytu = True, .SQL_DataColumn_Select = "TrN_TrNID", .SQL_DataColumn_Alias = "Trn_TrnID", .DGV_ColumnHeaderText = "TrnID", .DGV_WrapMode = False, .DGV_DomyslnieWidoczna = False, .DGV_CellAlignment = DataGridViewContentAlignment.MiddleRight})
            .AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {.DGV_TylkoDoOdczytu = True, .SQL_DataColumn_Select = "TrN_Rodzaj", .SQL_DataColumn_Alias = "TrN_Rodzaj", .DGV_ColumnHeaderText = "Rodzaj", .DGV_WrapMode = False, .DGV_DomyslnieWidoczna = False, .DGV_CellAlignment = DataGridViewContentAlignment.MiddleRight})
            .AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {.DGV_TylkoDoOdczytu = True, .SQL_DataColumn_Select = "TrN_Bufor", .SQL_DataColumn_Alias = "TrN_Bufor", .DGV_ColumnHeaderText = "Bufor", .DGV_WrapMode = False, .DGV_DomyslnieWidoczna = False, .DGV_CellAlignment = DataGridViewContentAlignment.MiddleRight})
        End With

        Dim pg_dok As JK_Bibliotekax_4.JKDGV_Class
        ' Document grid limited to buffered headers (TrN_Bufor = 1) of kind 317000, refreshed by
        ' Button_Odswiez.
        pg_dok = New JK_Bibliotekax_4.JKDGV_Class(Me.DGV_Dok, kol_dok, , , , , , Me.Button_Odswiez, True, , , , , , , , " CDN.TraNag", "(TrN_Rodzaj = 317000) AND (TrN_Bufor = 1)", "TrN_DataDok", False)
        DGV_Dok.ClearSelection()

        Dim kol_poz As New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class
        With kol_poz
            .AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {.DGV_TylkoDoOdczytu = True, .SQL_DataColumn_Select = "TrE_TwrKod", .SQL_DataColumn_Alias = "TrE_TwrKod", .DGV_ColumnHeaderText = "Kod", .DGV_WrapMode = False, .DGV_DomyslnieWidoczna = True, .DGV_CellAlignment = DataGridViewContentAlignment.MiddleLeft})
            .AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {.DGV_TylkoDoOdczytu = True, .SQL_DataColumn_Select = "TrE_TwrNazwa", .SQL_DataColumn_Alias = "TrE_TwrNazwa", .DGV_ColumnHeaderText = "Nazwa", .DGV_WrapMode = True, .DGV_DomyslnieWidoczna = True, .DGV_CellAlignment = DataGridViewContentAlignment.MiddleLeft})
            .AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {.DGV_TylkoDoOdczytu = True, .SQL_DataColumn_Select = "Tre_TwrEAN", .SQL_DataColumn_Alias = "Tre_TwrEAN", .DGV_ColumnHeaderText = "EAN", .DGV_WrapMode = False, .DGV_DomyslnieWidoczna = True, .DGV_CellAlignment = DataGridViewContentAlignment.MiddleLeft})
            ' Tre_Ilosc is the only column marked as a user column rather than read-only, so it is
            ' the only value the save routine writes back.
            .AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {.DGV_KolumnaUzytkownika = True, .SQL_DataColumn_Select = "Tre_Ilosc", .SQL_DataColumn_Alias = "Tre_Ilosc", .DGV_ColumnHeaderText = "Ilość akceptowana", .DGV_WrapMode = False, .DGV_DomyslnieWidoczna = True, .DGV_Display_Format = "### ### ##0.00", .DGV_CellAlignment = DataGridViewContentAlignment.MiddleRight})
            .AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {.DGV_TylkoDoOdczytu = True, .SQL_DataColumn_Select = "TrE_TrEID", .SQL_DataColumn_Alias = "TrE_TrEID", .DGV_ColumnHeaderText = "TrEID", .DGV_WrapMode = False, .DGV_DomyslnieWidoczna = False, .DGV_CellAlignment = DataGridViewContentAlignment.MiddleRight})
            .AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {.DGV_TylkoDoOdczytu = True, .SQL_DataColumn_Select = "TrE_TrNID", .SQL_DataColumn_Alias = "TrE_TrNID", .DGV_ColumnHeaderText = "TrNID", .DGV_WrapMode = False, .DGV_DomyslnieWidoczna = False, .DGV_CellAlignment = DataGridViewContentAlignment.MiddleRight})
        End With

        ' The " 1 = 0 " filter keeps the line grid empty until a document is selected. The filter
        ' is replaced in DGV_Dok_SelectionChanged.
        pg = New JK_Bibliotekax_4.JKDGV_Class(Me.DGV_Poz, kol_poz, , , , , , , False, , , , , , , , "CDN.TraElem", " 1 = 0 ", "TrE_TrEID", False)
        _load = False
    End Sub

    Private Sub Button_Kompletuj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Kompletuj.Click
        ' Pending edits are saved first, so the accepted documents are loaded from the database
        ' with the quantities already stored. Answering "Nie" keeps the edits only in the grid.
        If _Byly_Zmiany = True Then
            If JK_Bibliotekax_4.Module_Komunikat.JK_Komunikat(6, 16, "", "||Wprowadzono zmiany w dokumencie, czy zapisać te zmiany?", _
                                  "Tak, zapisz", 11, "Nie", 21) = JK_Bibliotekax_4.Module_Komunikat.JK_Komunikat_DialogResult_Enum.Tak Then
                JK_Bibliotekax_4.Module_JK_Funkcje.oo()
                Zapisz_Zmiany_W_PWP()
            End If
        End If
        JK_Bibliotekax_4.Module_JK_Funkcje.JK_Powiedz(True)
        Kompletuj()
        JK_Bibliotekax_4.Module_JK_Funkcje.JK_Powiedz(False)
    End Sub

    Private Sub Button_Odswiez_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Odswiez.Click

    End Sub

    Private Sub Kompletuj()

        JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("Rozpoczynam akceptowanie PWP/RWS")

        If JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo = True Then
            JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("#CWresja DEMO nie akceptowanie dokumentów!")
            Exit Sub
        End If

        JK_Bibliotekax_4.JK_Reduktor_Pamieci.JK_Redukuj_Pamiec()
        If IsNothing(JK_Bibliotekax_4.Module_Form_Status.Form_Status_Formatka) = False Then JK_Bibliotekax_4.Module_Form_Status.Form_Status_Formatka.Focus()

        ' Acceptance runs only when the login call returns True. Otherwise the loop is skipped and
        ' only the memory and focus cleanup runs.
        If JK_Bibliotekax_4.JK_Module_Optima.JK_CDN_Logowanie_DRADETRO("KB;HA", , New CDNBase.Application, JK_Bibliotekax_4.JK_Module_Optima.JK_DRADETRO_Login, False) = True Then

            Dim dokument As CDNHlmn.DokumentHaMag

            For Each row As DataGridViewRow In DGV_Dok.Rows
                ' Only rows whose Column_CheckBox cell is ticked are accepted. Unticked rows are
                ' left untouched.
                If row.Cells("Column_CheckBox").Value Then

                    Try

                        dokument = New CDNHlmn.DokumentHaMag
                        ' Each ticked document gets its own session and its own Save. An exception
                        ' is logged for that row only, and the loop continues with the next ticked
                        ' row.
                        JK_Bibliotekax_4.JK_Module_Optima.JK_DRADETRO_Sesja = JK_Bibliotekax_4.JK_Module_Optima.JK_DRADETRO_Login.CreateSession

                        JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("Akceptuję dokument: " & row.Cells("Trn_NumerPelny").Value)
                        TSL_Status.Text = "Akceptuję dokument: " & row.Cells("Trn_NumerPelny").Value
                        dokument = New CDNHlmn.DokumentHaMag
                        ' The document is looked up in the DokumentyHaMag collection by a filter
                        ' text built from the row's Trn_TrnID value.
                        dokument = JK_Bibliotekax_4.JK_Module_Optima.JK_DRADETRO_Sesja.CreateObject("CDN.DokumentyHaMag").Item(" Trn_TrnID = " & row.Cells("Trn_TrnID").Value)
                        ' Bufor is 1 only when the registry setting and Logowanie_ParamT_7 are
                        ' both "TAK" after trimming and upper-casing. Example: setting " tak"
                        ' gives IIf = 1, and a parameter of "TAK" gives True (-1), so 1 And -1 =
                        ' 1. Any other parameter gives 1 And 0 = 0.
                        dokument.Bufor = IIf(JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Zapisz dokumenty PWP do bufora", False).ToString.Trim.ToUpper = "TAK", 1, 0) And JK_Bibliotekax_4.JK_Module1.Logowanie_ParamT_7.Trim.ToUpper = "TAK"
                        JK_Bibliotekax_4.JK_Module_Optima.JK_DRADETRO_Sesja.Save()
                        JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("#NKoniec akceptowania dokumentu: " & dokument.NumerPelny)
                        TSL_Status.Text = "Koniec akceptowania dokumentu: " & dokument.NumerPelny
                        ' The document list is refreshed after every accepted document.
                        Button_Odswiez.PerformClick()

                    Catch ex As Exception
                        JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd: " & ex.Message)
                    End Try

                End If
            Next

            Application.DoEvents()
            JK_Bibliotekax_4.JK_Module_Optima.Wylogowanie()

        End If

        JK_Bibliotekax_4.JK_Reduktor_Pamieci.JK_Redukuj_Pamiec()
        Application.DoEvents()

        ' The status window gets focus when it exists and the run recorded an error or a warning.
        ' Otherwise focus returns to this form.
        If IsNothing(JK_Bibliotekax_4.Module_Form_Status.Form_Status_Formatka) = False And (JK_Bibliotekax_4.Module_Form_Status.Form_Status_Status_Blad Or JK_Bibliotekax_4.Module_Form_Status.Form_Status_Ostrzezen > 0) Then
            JK_Bibliotekax_4.Module_Form_Status.Form_Status_Formatka.Focus()
        Else
            Me.Focus()
            Application.DoEvents()
        End If

    End Sub

    Private Sub DGV_Dok_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGV_Dok.SelectionChanged
        ' Guard for the events raised while Me_Load builds DGV_Dok.
        If _load = True Then Exit Sub

        ' At this point DGV_Poz still shows the previously selected document's lines and the
        ' _Poprzednie_ fields still hold its identity, so saving here writes to the right
        ' document.
        If _Byly_Zmiany = True Then
            If JK_Bibliotekax_4.Module_Komunikat.JK_Komunikat(6, 16, "", "||Wprowadzono zmiany w dokumencie, czy zapisać te zmiany?", _
                                  "Tak, zapisz", 11, "Nie", 21) = JK_Bibliotekax_4.Module_Komunikat.JK_Komunikat_DialogResult_Enum.Tak Then
                Zapisz_Zmiany_W_PWP()
            End If
        End If
        If DGV_Dok.SelectedCells.Count > 0 Then
            ' The line grid is filtered by the Trn_TrnID read from the selected cells. That id and
            ' the full number are then remembered for a later save.
            pg.DataSource_Where = " tre_trnid = " & DGV_Dok.SelectedCells.Item(DGV_Dok.Columns("Trn_TrnID").Index).Value
            _Poprzednie_TrnID = DGV_Dok.SelectedCells.Item(DGV_Dok.Columns("Trn_TrnID").Index).Value
            _Poprzednie_NumerPelny = DGV_Dok.SelectedCells.Item(DGV_Dok.Columns("Trn_NumerPelny").Index).Value
        Else
            pg.DataSource_Where = " 1 = 0 "
        End If

        pg.Odswiez_DGV()
        DGV_Poz.ClearSelection()
        ' The flag is reset whether or not the user chose to save, so declining the prompt
        ' discards the grid edits when the new lines are loaded.
        _Poprzednia_Wartosc_Cell_Value_ = Nothing
        _Byly_Zmiany = False
        JK_Bibliotekax_4.Module_JK_Funkcje.oo()

    End Sub

    Private Sub DGV_Poz_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DGV_Poz.CellBeginEdit
        ' The captured value is compared when editing ends.
        _Poprzednia_Wartosc_Cell_Value_ = DGV_Poz.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
    End Sub

    Private Sub DGV_Poz_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Poz.CellEndEdit
        ' Header cells (index -1) are ignored. Non-numeric input never sets the flag. Example: 5
        ' edited to 5 leaves it unchanged, while 5 edited to 7 sets it.
        If e.RowIndex > -1 And e.ColumnIndex > -1 Then
            If IsNumeric(DGV_Poz.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                If _Poprzednia_Wartosc_Cell_Value_ <> DGV_Poz.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Then _Byly_Zmiany = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the edited quantities of the document identified by _Poprzednie_TrnID. Every row of
    ''' DGV_Poz is written, whether or not it was changed.
    ''' </summary>
    Private Sub Zapisz_Zmiany_W_PWP()

        JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("Rozpoczynam zapis zmian PWP/RWS")

        If JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo = True Then
            JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("#CWresja DEMO nie zapisuje dokumentów!")
            Exit Sub
        End If

        JK_Bibliotekax_4.JK_Reduktor_Pamieci.JK_Redukuj_Pamiec()
        If IsNothing(JK_Bibliotekax_4.Module_Form_Status.Form_Status_Formatka) = False Then JK_Bibliotekax_4.Module_Form_Status.Form_Status_Formatka.Focus()

        If JK_Bibliotekax_4.JK_Module_Optima.JK_CDN_Logowanie_DRADETRO("KB;HA", , New CDNBase.Application, JK_Bibliotekax_4.JK_Module_Optima.JK_DRADETRO_Login, False) = True Then
            Try
                Dim dokument As CDNHlmn.DokumentHaMag
                dokument = New CDNHlmn.DokumentHaMag
                JK_Bibliotekax_4.JK_Module_Optima.JK_DRADETRO_Sesja = JK_Bibliotekax_4.JK_Module_Optima.JK_DRADETRO_Login.CreateSession
                JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("Zapisuję zmiany w dokumencie: " & _Poprzednie_NumerPelny)
                TSL_Status.Text = "Zapisuję zmiany w dokumencie: " & _Poprzednie_NumerPelny

                dokument = New CDNHlmn.DokumentHaMag
                ' The document is loaded by its remembered id, not by the current selection.
                dokument = JK_Bibliotekax_4.JK_Module_Optima.JK_DRADETRO_Sesja.CreateObject("CDN.DokumentyHaMag").Item(" Trn_TrnID = " & _Poprzednie_TrnID & " ")
                Dim element As CDNHlmn.ElementHaMag

                For Each row As DataGridViewRow In DGV_Poz.Rows
                    ' Each grid row is matched to the document element by its TrE_TrEID value.
                    element = dokument.Elementy(" Tre_TreID = " & row.Cells("TrE_TrEID").Value & " ")
                    ' The old quantity is logged only when it differs. Example: element quantity
                    ' 10 and grid value 8 log "ilość: 8 , zmiana z ilości: 10".
                    JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("Zapisuję pozycję: " & row.Cells("TrE_TwrKod").Value & " ilość: " & row.Cells("Tre_Ilosc").Value & IIf(element.Ilosc <> row.Cells("Tre_Ilosc").Value, " , zmiana z ilości: " & element.Ilosc, ""))
                    TSL_Status.Text = "Zapisuję pozycję: " & row.Cells("TrE_TwrKod").Value & vbNewLine & " ilość: " & row.Cells("Tre_Ilosc").Value & IIf(element.Ilosc <> row.Cells("Tre_Ilosc").Value, " , zmiana z ilości: " & element.Ilosc, "")
                    element.Ilosc = row.Cells("Tre_Ilosc").Value
                Next

                ' All line changes are committed by this single Save. An exception on any row
                ' jumps to Catch before this call, so nothing is saved and _Byly_Zmiany stays
                ' True.
                JK_Bibliotekax_4.JK_Module_Optima.JK_DRADETRO_Sesja.Save()
                JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("#NKoniec zapisu zmian w dokumencie: " & dokument.NumerPelny)
                TSL_Status.Text = "Koniec zapisu zmian w dokumencie: " & dokument.NumerPelny
                _Byly_Zmiany = False
                Button_Odswiez.PerformClick()

            Catch ex As Exception
                JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd: " & ex.Message)
            End Try
            ' Logout runs after both success and a caught exception.
            JK_Bibliotekax_4.JK_Module_Optima.Wylogowanie()
            Application.DoEvents()
        End If

        JK_Bibliotekax_4.JK_Reduktor_Pamieci.JK_Redukuj_Pamiec()
        Application.DoEvents()

        ' Focus moves to the status window when it exists and reports errors or warnings.
        ' Otherwise it returns to this form.
        If IsNothing(JK_Bibliotekax_4.Module_Form_Status.Form_Status_Formatka) = False And (JK_Bibliotekax_4.Module_Form_Status.Form_Status_Bledow > 0 Or JK_Bibliotekax_4.Module_Form_Status.Form_Status_Ostrzezen > 0) Then
            JK_Bibliotekax_4.Module_Form_Status.Form_Status_Formatka.Focus()
        Else
            Me.Focus()
        End If

    End Sub

End Class
