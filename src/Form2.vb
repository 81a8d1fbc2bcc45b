' Manages two tables for attribute values from CDN.TraElemAtr: dbo.JK_DRADETRO_Kompletacja_OczATR
' holds text fragments per attribute, and dbo.JK_DRADETRO_Kompletacja_Map links an attribute value
' to a CDN.Towary product. On load the form creates or extends both tables once per application
' version, then loads the attributes named in a stored setting and binds them to DGV_Atr and
' DGV_Mapowanie_Atrybuty. It loads the stored fragments into DGV_Map. In the first tab the user
' cuts a value into left, center and right parts with two track bars and adds or removes
' fragments, but only in memory. Those edits are written back by deleting and reinserting the
' whole fragment table when tab index 1 is selected or the form closes. The second tab lists each
' value raw and/or with fragments stripped, and lets the user link a value to a product or delete
' links.
Imports JK_Bibliotekax_4.Module_JK_Tabele
Imports JK_Bibliotekax_4.Module_Wyswietl_Komunikat
Imports JK_Bibliotekax_4.Module_JK_Funkcje
Imports JK_Bibliotekax_4.Module_Excel
Imports JK_Bibliotekax_4
Imports JK_Bibliotekax_4.JKDGV_Class

Public Class Form2
    Inherits Form_Pusta
    ''' <summary>
    ''' Set by the Add and Remove buttons whenever the in-memory fragment table changes. Only the
    ''' tab switch clears it after saving, so an unsaved change is written on close.
    ''' </summary>
    Dim czy_byly_zmiany_Tab0 As Boolean = False
    ''' <summary>
    ''' Stays True until all grids are bound. The selection handlers for DGV_Atr, DGV_Atr_Wart and
    ''' DGV_Mapowanie_Atrybuty check it and return early, so selection events raised by data binding
    ''' do not run queries.
    ''' </summary>
    Dim _load As Boolean = True

    ''' <summary>
    ''' Saves pending fragment edits on close, the same way the tab switch does, but without
    ''' resetting the change flag.
    ''' </summary>
    Private Sub Form2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If czy_byly_zmiany_Tab0 = True Then
            ' The whole table is emptied first, so afterwards it holds exactly the rows in
            ' DGV_Map. Rows removed in the grid disappear, and every kept row is inserted again
            ' and gets a new ID.
            Tabela_WykonajPolecenie("delete dbo.JK_DRADETRO_Kompletacja_OczATR", False, 0)
            For Each r As DataGridViewRow In DGV_Map.Rows
                ' The value is trimmed and single quotes are doubled, so a fragment such as O'NEIL
                ' becomes N'O''NEIL' inside the SQL literal.
                Tabela_Insert("dbo.JK_DRADETRO_Kompletacja_OczATR", "JK_DRADETRO_Kompletacja_OczATR_AtrID, JK_DRADETRO_Kompletacja_OczATR_Wartosc", r.Cells("DGV_Map_AtrID").Value & ",N'" & r.Cells("DGV_Map_Mapowania").Value.ToString.Trim.Replace("'", "''") & "'", "JK_DRADETRO_Kompletacja_OczATR_ID", "JK_DRADETRO_Kompletacja_OczATR_ID", False, 0)

            Next
        End If
    End Sub

    Private Sub Form2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Both action buttons start disabled. Only the DGV_Map selection handler and the track bar
        ' handlers enable them.
        SS_Gorny.Visible = True
        SS_Dolny.Visible = False
        Button_Usun.Enabled = False
        Button_Dodaj.Enabled = False

        ' Lets the form paint between the schema steps.
        Application.DoEvents()

        Sprawdz_Tabele_OczyszczaniaATR()

        Application.DoEvents()

        Sprawdz_Tabele_Map_ATR_TWR()

        Application.DoEvents()

        ' Turns the stored list into an SQL IN list. For example, a setting of "KOLOR;ROZMIAR"
        ' becomes " ( 'KOLOR','ROZMIAR' ) ".
        Dim NU As String = " ( '" & JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Lista atrybutów mapujących towar dla receptury (Atr1;Atr2;Atr3)", False).ToString.Trim.Replace(";", "','") & "' ) "
        ' Keeps only attributes with DeA_Typ = 1 and DeA_Format = 1 whose code is in the list. The
        ' inner join with TraElemAtr also requires at least one stored value. Kod_Nazwa is shown
        ' as "[code] name" and is also the sort order.
        Dim Atrybuty As DataTable = Tabela_Select(" DISTINCT DeA_DeAId, DeA_Kod, DeA_Nazwa, '[' + DeA_Kod + '] ' + DeA_Nazwa as Kod_Nazwa", "CDN.DefAtrybuty INNER JOIN CDN.TraElemAtr ON CDN.DefAtrybuty.DeA_DeAId = CDN.TraElemAtr.TrA_DeAId", " DeA_Typ = 1 and DeA_Format = 1 and DeA_Kod in " & NU, "'[' + DeA_Kod + '] ' + DeA_Nazwa", False, 0)

        DGV_Atr.AutoGenerateColumns = False
        DGV_Atr.Columns("DGV_Atr_ID").DataPropertyName = "DeA_DeAId"
        DGV_Atr.Columns("DGV_Atr_KodNazwa").DataPropertyName = "Kod_Nazwa"
        DGV_Atr.Columns("DGV_Atr_Kod").DataPropertyName = "DeA_Kod"
        ' DGV_Atr and DGV_Mapowanie_Atrybuty are bound to the same DataTable instance, so both
        ' tabs list the same attributes.
        DGV_Atr.DataSource = Atrybuty
        DGV_Atr.ClearSelection()

        DGV_Mapowanie_Atrybuty.AutoGenerateColumns = False
        DGV_Mapowanie_Atrybuty.Columns("DGV_Mapowanie_Atrybuty_AtrID").DataPropertyName = "DeA_DeAId"
        DGV_Mapowanie_Atrybuty.Columns("DGV_Mapowanie_Atrybuty_Atr").DataPropertyName = "Kod_Nazwa"

        DGV_Mapowanie_Atrybuty.DataSource = Atrybuty
        DGV_Mapowanie_Atrybuty.ClearSelection()

        ' The inner join drops fragments whose attribute no longer exists in CDN.DefAtrybuty.
        ' Because saving rewrites the table from this grid, such rows are gone after the next
        ' save. Rows are ordered by attribute code, then ID.
        Dim Mapowania As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("  JK_DRADETRO_Kompletacja_OczATR_ID, JK_DRADETRO_Kompletacja_OczATR_AtrID, JK_DRADETRO_Kompletacja_OczATR_Wartosc, DeA_Kod ", "JK_DRADETRO_Kompletacja_OczATR INNER JOIN CDN.DefAtrybuty ON JK_DRADETRO_Kompletacja_OczATR.JK_DRADETRO_Kompletacja_OczATR_AtrID = CDN.DefAtrybuty.DeA_DeAId", "", "DeA_Kod, JK_DRADETRO_Kompletacja_OczATR_ID", False, 0)
        DGV_Map.AutoGenerateColumns = False
        DGV_Map.Columns("DGV_Map_ID").DataPropertyName = "JK_DRADETRO_Kompletacja_OczATR_ID"
        DGV_Map.Columns("DGV_Map_Atr").DataPropertyName = "DeA_Kod"
        DGV_Map.Columns("DGV_Map_AtrID").DataPropertyName = "JK_DRADETRO_Kompletacja_OczATR_AtrID"
        DGV_Map.Columns("DGV_Map_Mapowania").DataPropertyName = "JK_DRADETRO_Kompletacja_OczATR_Wartosc"
        DGV_Map.DataSource = Mapowania
        DGV_Map.ClearSelection()

        ' Cleared before Init_DGV and after all bindings, so later user selections are handled
        ' normally.
        _load = False

        Init_DGV()

    End Sub

    ''' <summary>
    ''' Runs the schema steps only while the stored flag for this key is "Nie" (trimmed, any case).
    ''' The key includes the application version, so each new version runs them once. Storing "Tak"
    ''' afterwards stops them from running again.
    ''' </summary>
    Private Sub Sprawdz_Tabele_OczyszczaniaATR()

        If JK_Bibliotekax_4.JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Aktualizacje tabel", "Aktualizacja tabel " & My.Application.Info.Version.ToString & " [OczyszczanieATR]", "Nie").ToString.Trim.ToUpper = "NIE" Then
            Tabela_Dodaj_Jak_Nie_Ma("dbo", _Serwer_Baza, "JK_DRADETRO_Kompletacja_OczATR", "JK_DRADETRO_Kompletacja_OczATR_ID")
            ' Adds the attribute ID column as int. A later column holds the fragment text as
            ' nvarchar(max).
            Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", _Serwer_Baza, "JK_DRADETRO_Kompletacja_OczATR", "JK_DRADETRO_Kompletacja_OczATR_AtrID", "[int]", False, "")
            Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", _Serwer_Baza, "JK_DRADETRO_Kompletacja_OczATR", "JK_DRADETRO_Kompletacja_OczATR_Wartosc", "[nvarchar](max)", True, "")
            JK_Bibliotekax_4.JK_Rejestry.Rejestr_ZapiszPath("Aktualizacje tabel", "Aktualizacja tabel " & My.Application.Info.Version.ToString & " [OczyszczanieATR]", "Tak", False)
        End If

    End Sub

    ''' <summary>
    ''' Same once-per-version pattern as Sprawdz_Tabele_OczyszczaniaATR, for the link table. That
    ''' table adds a product ID column next to the attribute ID and value.
    ''' </summary>
    Private Sub Sprawdz_Tabele_Map_ATR_TWR()

        If JK_Bibliotekax_4.JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Aktualizacje tabel", "Aktualizacja tabel " & My.Application.Info.Version.ToString & " [Map_ATR_TWR]", "Nie").ToString.Trim.ToUpper = "NIE" Then
            Tabela_Dodaj_Jak_Nie_Ma("dbo", _Serwer_Baza, "JK_DRADETRO_Kompletacja_Map", "JK_DRADETRO_Kompletacja_Map_ID")
            Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", _Serwer_Baza, "JK_DRADETRO_Kompletacja_Map", "JK_DRADETRO_Kompletacja_Map_AtrID", "[int]", False, "")
            Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", _Serwer_Baza, "JK_DRADETRO_Kompletacja_Map", "JK_DRADETRO_Kompletacja_Map_Wartosc", "[nvarchar](max)", True, "")
            Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", _Serwer_Baza, "JK_DRADETRO_Kompletacja_Map", "JK_DRADETRO_Kompletacja_Map_TwrID", "[int]", True, "")
            JK_Bibliotekax_4.JK_Rejestry.Rejestr_ZapiszPath("Aktualizacje tabel", "Aktualizacja tabel " & My.Application.Info.Version.ToString & " [Map_ATR_TWR]", "Tak", False)
        End If

    End Sub


    ''' <summary>
    ''' Removes rows only from the in-memory table behind DGV_Map. The database changes at the next
    ''' save.
    ''' </summary>
    Private Sub Button_Usun_Click(sender As System.Object, e As System.EventArgs) Handles Button_Usun.Click
        czy_byly_zmiany_Tab0 = True
        Dim dt As DataTable = DGV_Map.DataSource
        ' Keeps every row whose code plus value differs from the selected row's. This removes all
        ' rows with the same code and value, not only the selected one. For example, selecting
        ' KOLOR / XL drops every KOLOR / XL row. Quotes are doubled for the filter literal.
        Dim r() As DataRow = dt.Select(" DeA_Kod + ' ' + JK_DRADETRO_Kompletacja_OczATR_Wartosc <> '" & (DGV_Map.SelectedRows(0).Cells("DGV_Map_Atr").Value & "").Replace("'", "''") & "' + ' ' + '" & (DGV_Map.SelectedRows(0).Cells("DGV_Map_Mapowania").Value & "").Replace("'", "''") & "' ")
        If r.Length > 0 Then
            ' CopyToDataTable builds a new table and rebinds the grid to it. Later Add clicks read
            ' DataSource again, so they work on this new table.
            DGV_Map.DataSource = r.CopyToDataTable
        Else
            ' CopyToDataTable throws on an empty row array. When nothing remains, the existing
            ' table is emptied in place instead.
            dt.Rows.Clear()
            DGV_Map.DataSource = dt
        End If

    End Sub

    ''' <summary>
    ''' Adds up to two fragments for the attribute selected in DGV_Atr: the left part and the right
    ''' part, each only if not blank. The center part is never added. The ID column stays empty
    ''' until the table is saved and reinserted.
    ''' </summary>
    Private Sub Button_Dodaj_Click(sender As System.Object, e As System.EventArgs) Handles Button_Dodaj.Click
        czy_byly_zmiany_Tab0 = True
        Dim dt As DataTable = DGV_Map.DataSource

        If TextBox_Lewy.Text.Trim <> "" Then
            Dim rL As DataRow = dt.NewRow
            rL("JK_DRADETRO_Kompletacja_OczATR_AtrID") = DGV_Atr.SelectedRows(0).Cells("DGV_Atr_ID").Value
            rL("JK_DRADETRO_Kompletacja_OczATR_Wartosc") = TextBox_Lewy.Text.Trim
            rL("DeA_Kod") = DGV_Atr.SelectedRows(0).Cells("DGV_Atr_Kod").Value
            rL("JK_DRADETRO_Kompletacja_OczATR_AtrID") = DGV_Atr.SelectedRows(0).Cells("DGV_Atr_ID").Value
            dt.Rows.Add(rL)
        End If

        If TextBox_Prawy.Text.Trim <> "" Then
            Dim rR As DataRow = dt.NewRow
            rR("JK_DRADETRO_Kompletacja_OczATR_AtrID") = DGV_Atr.SelectedRows(0).Cells("DGV_Atr_ID").Value
            rR("JK_DRADETRO_Kompletacja_OczATR_Wartosc") = TextBox_Prawy.Text.Trim
            rR("DeA_Kod") = DGV_Atr.SelectedRows(0).Cells("DGV_Atr_Kod").Value
            rR("JK_DRADETRO_Kompletacja_OczATR_AtrID") = DGV_Atr.SelectedRows(0).Cells("DGV_Atr_ID").Value
            dt.Rows.Add(rR)
        End If

    End Sub

    ''' <summary>
    ''' TrackBar1 sets how many characters are cut from the left of Label5 and TrackBar2 how many
    ''' from the right. For example, with "ABC-123-XL", TrackBar1 = 3 and TrackBar2 = 2, the rest
    ''' after the left cut is "-123-XL" (7 characters). That gives left "ABC", center Mid(rest, 1,
    ''' 5) = "-123-" and right Mid(rest, 6) = "XL".
    ''' </summary>
    Private Sub TrackBar1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles TrackBar1.ValueChanged

        Try
            If TrackBar1.Value > 0 Then
                TextBox_Lewy.Text = Mid(Label5.Text, 1, TrackBar1.Value)
            Else
                TextBox_Lewy.Text = ""
            End If
        Catch ex As Exception
        End Try

        ' When both bars together exceed the text length, the length or start passed to Mid is
        ' negative or zero and Mid throws. The empty Catch leaves the box with its previous text.
        Try
            Dim s As String = Mid(Label5.Text, TrackBar1.Value + 1)
            s = Mid(s, 1, s.Length - TrackBar2.Value)
            TextBox_Center.Text = s
        Catch ex As Exception
        End Try

        Try
            Dim s As String = Mid(Label5.Text, TrackBar1.Value + 1)
            s = Mid(s, s.Length - TrackBar2.Value + 1)
            TextBox_Prawy.Text = s
        Catch ex As Exception
        End Try

        ' Add is enabled only when at least one outer part has text to store as a fragment.
        Button_Dodaj.Enabled = TextBox_Lewy.Text.Trim <> "" Or TextBox_Prawy.Text.Trim <> ""

    End Sub

    ''' <summary>
    ''' Same computation as TrackBar1_ValueChanged, so moving either bar refreshes all three parts.
    ''' </summary>
    Private Sub TrackBar2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles TrackBar2.ValueChanged

        Try
            If TrackBar1.Value > 0 Then
                TextBox_Lewy.Text = Mid(Label5.Text, 1, TrackBar1.Value)
            Else
                TextBox_Lewy.Text = ""
            End If
        Catch ex As Exception
        End Try

        Try
            Dim s As String = Mid(Label5.Text, TrackBar1.Value + 1)
            s = Mid(s, 1, s.Length - TrackBar2.Value)
            TextBox_Center.Text = s
        Catch ex As Exception
        End Try

        Try
            Dim s As String = Mid(Label5.Text, TrackBar1.Value + 1)
            s = Mid(s, s.Length - TrackBar2.Value + 1)
            TextBox_Prawy.Text = s
        Catch ex As Exception
        End Try

        Button_Dodaj.Enabled = TextBox_Lewy.Text.Trim <> "" Or TextBox_Prawy.Text.Trim <> ""

    End Sub

    Private Sub DGV_Atr_SelectionChanged(sender As Object, e As System.EventArgs) Handles DGV_Atr.SelectionChanged

        If _load = True Then Exit Sub

        If DGV_Atr.SelectedCells.Count > 0 Then
            ' Lists each distinct stored value of the selected attribute, sorted, for slicing in
            ' the first tab.
            Dim JK_Kompletacja_Prod_Wartosci As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select(" DISTINCT  TrA_Wartosc ", "CDN.DefAtrybuty INNER JOIN CDN.TraElemAtr ON CDN.DefAtrybuty.DeA_DeAId = CDN.TraElemAtr.TrA_DeAId", " DeA_DeAId = " & DGV_Atr.SelectedRows(0).Cells("DGV_Atr_ID").Value, "TrA_Wartosc", False, 0)
            DGV_Atr_Wart.AutoGenerateColumns = False
            DGV_Atr_Wart.Columns("DGV_Atr_Wart_Wartosc").DataPropertyName = "TrA_Wartosc"
            DGV_Atr_Wart.DataSource = JK_Kompletacja_Prod_Wartosci
        Else
            DGV_Atr_Wart.DataSource = Nothing
        End If
    End Sub

    Private Sub DGV_Atr_Wart_SelectionChanged(sender As Object, e As System.EventArgs) Handles DGV_Atr_Wart.SelectionChanged

        If _load = True Then Exit Sub

        If DGV_Atr_Wart.SelectedCells.Count > 0 Then
            ' Label5 holds the full value that the track bar handlers cut.
            Label5.Text = DGV_Atr_Wart.SelectedCells(0).Value
            TextBox_Center.Text = DGV_Atr_Wart.SelectedCells(0).Value
            ' Value is reset to 0 before Maximum is changed, so neither bar is left beyond the new
            ' length. For a value of length 10, both bars can then range from 0 to 10.
            TrackBar1.Value = 0
            TrackBar1.Maximum = Label5.Text.Length

            TrackBar2.Value = 0
            TrackBar2.Maximum = Label5.Text.Length
        Else
            ' With no value selected, both bars collapse to the range 0 to 0.
            Label5.Text = ""
            TrackBar1.Value = 0
            TrackBar1.Maximum = 0

            TrackBar2.Value = 0
            TrackBar2.Maximum = 0
        End If
    End Sub

    Private Sub DGV_Map_SelectionChanged(sender As Object, e As System.EventArgs) Handles DGV_Map.SelectionChanged

        If DGV_Map.SelectedCells.Count > 0 Then
            Button_Usun.Enabled = True
        Else
            Button_Usun.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sets up two grids driven by JKDGV_Class from column definitions. DGV_Towary lists products
    ''' from CDN.Towary, and DGV_Mapowania lists stored links joined to their product and attribute.
    ''' </summary>
    Private Sub Init_DGV()
        Dim K As New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class

        ' CHAR(13) between code, EAN and catalogue number, together with wrap mode, shows the
        ' three values on separate lines in one cell.
        K.AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {
        .DGV_DomyslnieWidoczna = True,
        .DGV_WrapMode = True,
        .SQL_DataColumn_Select = "twr_kod + CHAR(13) + twr_ean + CHAR(13) + twr_numerkat",
        .SQL_DataColumn_Alias = "Towar",
        .DGV_ColumnHeaderText = "Kod towaru / EAN / Nr Kat"
        })
        K.AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {
        .DGV_DomyslnieWidoczna = True,
        .DGV_CellAlignment = DataGridViewContentAlignment.MiddleLeft,
        .DGV_WrapMode = True,
        .SQL_DataColumn_Select = "twr_nazwa",
         .DGV_ColumnHeaderText = "Nazwa towaru"
        })
        ' Hidden product ID. Button_Map_Mapuj reads it through the cell name "TWR_TWRID", and
        ' DataGridView column lookup by name ignores case.
        K.AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {
         .DGV_DomyslnieWidoczna = False,
         .SQL_DataColumn_Select = "Twr_twrID"
        })

        Dim D As New JK_Bibliotekax_4.JKDGV_Class(DGV_Towary, K, Nothing,
                                                  Button_Towary_Filtruj,
                                                  Button_Towary_FiltrujKasuj,
                                                  TextBox_Towary_Filtruj,
                                                  Nothing,
                                                  Button_Towary_Odswiez,
                                                  True, Nothing, Nothing, Nothing, Nothing, Nothing,
                                                  JK_Bibliotekax_4.JKDGV_Class.DataSource_Type_Enum.DataTable, Nothing, "CDN.Towary", Nothing, "Twr_Kod", False, -1, Nothing, Nothing)


        Dim Kmm As New JKDGV_Class.Kolumny_Class

        Kmm.AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {
        .DGV_DomyslnieWidoczna = True,
        .DGV_WrapMode = True,
        .SQL_DataColumn_Select = "DeA_Kod",
        .DGV_ColumnHeaderText = "Atrybut"
        })
        Kmm.AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {
        .DGV_DomyslnieWidoczna = True,
        .DGV_WrapMode = True,
        .SQL_DataColumn_Select = "JK_DRADETRO_Kompletacja_Map_Wartosc",
        .DGV_ColumnHeaderText = "Wartość atrybutu"
        })
        Kmm.AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {
        .DGV_DomyslnieWidoczna = True,
        .DGV_WrapMode = True,
        .SQL_DataColumn_Select = "Twr_Kod",
        .DGV_ColumnHeaderText = "Kod towaru"
        })
        Kmm.AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {
          .DGV_DomyslnieWidoczna = False,
          .SQL_DataColumn_Select = "JK_DRADETRO_Kompletacja_Map_AtrID",
          .DGV_ColumnHeaderText = "AtrID"
        })
        Kmm.AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {
         .DGV_DomyslnieWidoczna = False,
         .SQL_DataColumn_Select = "JK_DRADETRO_Kompletacja_Map_TwrID",
         .DGV_ColumnHeaderText = "TwrID"
       })
        ' Both delete buttons read the link ID from a cell named JK_DRADETRO_KOMPLETACJA_MAP_ID, which
        ' this hidden column supplies.
        Kmm.AddNew(New JK_Bibliotekax_4.JKDGV_Class.Kolumny_Class.Kolumna_Class With {
         .DGV_DomyslnieWidoczna = False,
         .SQL_DataColumn_Select = "JK_DRADETRO_Kompletacja_Map_ID",
         .DGV_ColumnHeaderText = "Map_ID"
       })

        ' The join through CDN.Towary and CDN.DefAtrybuty adds the product code and attribute code
        ' to each link row. The inner joins hide links whose product or attribute no longer
        ' exists.
        Dim Dmm As New JKDGV_Class(DGV_Mapowania, Kmm, Nothing,
                                                  Button_Map_Filtruj,
                                                  Button_Map_FiltrujKasuj,
                                                  TextBox_Map_Filtruj,
                                                  Nothing,
                                                  Button_Map_Odswiez,
                                                  True, Nothing, Nothing, Nothing,
                                                  Button_Map_Usun,
                                                  Button_Map_Usun_Checked,
                                                  JK_Bibliotekax_4.JKDGV_Class.DataSource_Type_Enum.DataTable, Nothing, "CDN.Towary INNER JOIN JK_DRADETRO_Kompletacja_Map ON CDN.Towary.Twr_TwrId = JK_DRADETRO_Kompletacja_Map.JK_DRADETRO_Kompletacja_Map_TwrID INNER JOIN CDN.DefAtrybuty ON JK_DRADETRO_Kompletacja_Map.JK_DRADETRO_Kompletacja_Map_AtrID = CDN.DefAtrybuty.DeA_DeAId", Nothing, "Twr_Kod", False, -1, Nothing, Nothing)
    End Sub

    Private Sub DGV_Mapowanie_Atrybuty_SelectionChanged(sender As Object, e As System.EventArgs) Handles DGV_Mapowanie_Atrybuty.SelectionChanged
        If _load Then Exit Sub
        ' Refreshes the value list for the newly selected attribute. Clearing the selection
        ' empties it.
        Odswiez_Wartosci_ATR()
    End Sub


    Private Sub DGV_Mapowanie_AtrybutyWartosci_SelectionChanged(sender As Object, e As System.EventArgs) Handles DGV_Mapowanie_AtrybutyWartosci.SelectionChanged
    End Sub

    Private Sub Button_Map_Mapuj_Click(sender As System.Object, e As System.EventArgs) Handles Button_Map_Mapuj.Click

        ' Needs a selected product and a selected value. The attribute comes from the first
        ' selected row of DGV_Mapowanie_Atrybuty.
        If DGV_Towary.SelectedCells.Count > 0 And DGV_Mapowanie_AtrybutyWartosci.SelectedCells.Count > 0 Then
            Dim Wiersz As Integer = DGV_Towary.SelectedCells(0).RowIndex
            ' Looks for an identical attribute, value and product link first, so clicking again
            ' does not create a duplicate. The value is quote-doubled and trimmed the same way as
            ' in the insert below, so the lookup and the stored text match.
            Dim dt_Map As DataTable = Tabela_Select("*", "dbo.JK_DRADETRO_Kompletacja_Map", " JK_DRADETRO_Kompletacja_Map_AtrID = " & DGV_Mapowanie_Atrybuty.SelectedRows(0).Cells("DGV_Mapowanie_Atrybuty_AtrID").Value & " and JK_DRADETRO_Kompletacja_Map_Wartosc = N'" & DGV_Mapowanie_AtrybutyWartosci.SelectedRows(0).Cells("DGV_Mapowanie_AtrybutyWartosci_Wart").Value.ToString.Replace("'", "''").Trim & "' " & " and JK_DRADETRO_Kompletacja_Map_TwrID = " & DGV_Towary.Rows(Wiersz).Cells("TWR_TWRID").Value, "", False, 0)
            If dt_Map.Rows.Count = 0 Then
                Dim IS_Values As String = DGV_Mapowanie_Atrybuty.SelectedRows(0).Cells("DGV_Mapowanie_Atrybuty_AtrID").Value & "," & "N'" & DGV_Mapowanie_AtrybutyWartosci.SelectedRows(0).Cells("DGV_Mapowanie_AtrybutyWartosci_Wart").Value.ToString.Replace("'", "''").Trim & "'," & DGV_Towary.Rows(Wiersz).Cells("TWR_TWRID").Value
                Tabela_WykonajPolecenie("INSERT INTO dbo.JK_DRADETRO_Kompletacja_Map (JK_DRADETRO_Kompletacja_Map_AtrID, JK_DRADETRO_Kompletacja_Map_Wartosc, JK_DRADETRO_Kompletacja_Map_TwrID) VALUES ( " & IS_Values & " )", False, 0)
                ' Reloads DGV_Mapowania through its refresh button so the new link appears.
                Button_Map_Odswiez.PerformClick()
            End If
        End If

    End Sub

    Private Sub Button_Map_Usun_Click(sender As System.Object, e As System.EventArgs) Handles Button_Map_Usun.Click
        If DGV_Mapowania.SelectedCells.Count > 0 Then
            Dim row As Integer = DGV_Mapowania.SelectedCells(0).RowIndex
            ' Deletes the link whose hidden Map_ID is in the row of the first selected cell.
            Tabela_WykonajPolecenie("DELETE FROM JK_DRADETRO_Kompletacja_Map where JK_DRADETRO_Kompletacja_Map_ID = " & DGV_Mapowania.Rows(row).Cells("JK_DRADETRO_KOMPLETACJA_MAP_ID").Value, False, 0)
            Button_Map_Odswiez.PerformClick()
            oo()
        End If
    End Sub

    Private Sub Button_Map_Usun_Checked_Click(sender As System.Object, e As System.EventArgs) Handles Button_Map_Usun_Checked.Click
        Dim Wykonaj As Boolean = False
        For Each r As DataGridViewRow In DGV_Mapowania.Rows
            ' A cell with DBNull or Nothing counts as unchecked. Only an explicit True is deleted.
            If Not IsDBNull(r.Cells("Column_CheckBox").Value) AndAlso Not IsNothing(r.Cells("Column_CheckBox").Value) AndAlso r.Cells("Column_CheckBox").Value = True Then
                ' Each checked link is deleted with its own statement by its Map_ID.
                JK_Bibliotekax_4.Module_JK_Tabele.Tabela_WykonajPolecenie("DELETE FROM JK_DRADETRO_Kompletacja_Map where JK_DRADETRO_Kompletacja_Map_ID = " & r.Cells("JK_DRADETRO_KOMPLETACJA_MAP_ID").Value, False, 0)
                Wykonaj = True
            End If
        Next
        ' The grid is reloaded once, and only when at least one row was deleted.
        If Wykonaj Then Button_Map_Odswiez.PerformClick()
    End Sub

    Private Sub TabControl1_Selected(sender As Object, e As System.Windows.Forms.TabControlEventArgs) Handles TabControl1.Selected
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Entering the second tab saves pending fragment edits. The value list there is built from
        ' the stored fragments, so it must see the current ones.
        If TabControl1.SelectedIndex = 1 Then
            If czy_byly_zmiany_Tab0 = True Then
                Tabela_WykonajPolecenie("delete dbo.JK_DRADETRO_Kompletacja_OczATR", False, 0)
                For Each r As DataGridViewRow In DGV_Map.Rows
                    Tabela_Insert("dbo.JK_DRADETRO_Kompletacja_OczATR", "JK_DRADETRO_Kompletacja_OczATR_AtrID, JK_DRADETRO_Kompletacja_OczATR_Wartosc", r.Cells("DGV_Map_AtrID").Value & ",N'" & r.Cells("DGV_Map_Mapowania").Value.ToString.Trim.Replace("'", "''") & "'", "JK_DRADETRO_Kompletacja_OczATR_ID", "JK_DRADETRO_Kompletacja_OczATR_ID", False, 0)
                Next
                ' Clearing the selection raises the SelectionChanged handler, which empties the
                ' value list. The user then reselects an attribute and gets values cleaned with
                ' the saved fragments.
                DGV_Mapowanie_Atrybuty.ClearSelection()
                ' Reset only after saving, so later tab switches do not rewrite an unchanged
                ' table.
                czy_byly_zmiany_Tab0 = False
            End If
        End If
    End Sub

    Private Sub TabControl1_Selecting(sender As Object, e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
    End Sub

    Private Sub CheckBox_Oczyszczone_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_Oczyszczone.CheckedChanged
        ' Whenever CheckBox_NieOczyszczone is off, CheckBox_Oczyszczone is forced on and locked.
        ' This keeps at least one source of values active.
        If CheckBox_NieOczyszczone.Checked = False Then
            CheckBox_Oczyszczone.Checked = True
            CheckBox_Oczyszczone.Enabled = False
        Else
            CheckBox_Oczyszczone.Enabled = True
        End If
        Odswiez_Wartosci_ATR()
    End Sub

    Private Sub CheckBox_NieOczyszczone_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_NieOczyszczone.CheckedChanged
        ' Same rule as the CheckBox_Oczyszczone handler, so either box changing keeps the pair
        ' consistent.
        If CheckBox_NieOczyszczone.Checked = False Then
            CheckBox_Oczyszczone.Checked = True
            CheckBox_Oczyszczone.Enabled = False
        Else
            CheckBox_Oczyszczone.Enabled = True
        End If
        Odswiez_Wartosci_ATR()
    End Sub

    ''' <summary>
    ''' Builds the value list for the attribute selected in DGV_Mapowanie_Atrybuty. All values are
    ''' trimmed and upper-cased, and each distinct string is listed once in first-seen order. Raw
    ''' values are added when CheckBox_NieOczyszczone is on. Values with fragments stripped are
    ''' added when CheckBox_Oczyszczone is on. If both are on and a cleaned value equals a raw one,
    ''' it appears once.
    ''' </summary>
    Private Sub Odswiez_Wartosci_ATR()
        If DGV_Mapowanie_Atrybuty.SelectedCells.Count > 0 Then
            Dim dt As DataTable = Tabela_Select(" DISTINCT Dea_DeaID,  TrA_Wartosc ", "CDN.DefAtrybuty INNER JOIN CDN.TraElemAtr ON CDN.DefAtrybuty.DeA_DeAId = CDN.TraElemAtr.TrA_DeAId", " DeA_DeAId = " & DGV_Mapowanie_Atrybuty.SelectedRows(0).Cells("DGV_Mapowanie_Atrybuty_AtrID").Value, "", False, 0)
            Dim id As List(Of String) = New List(Of String)
            For Each r As DataRow In dt.Rows
                Dim Wartosc As String = r("TrA_Wartosc").ToString.Trim.ToUpper

                If CheckBox_NieOczyszczone.Checked = True Then
                    If Not id.Contains(Wartosc) Then
                        id.Add(Wartosc)
                    End If
                End If

                If CheckBox_Oczyszczone.Checked = True Then
                    ' All fragments are read on every pass of the loop. Only those for this
                    ' value's attribute are picked out below with DataTable.Select.
                    Dim dt_Oczysz As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("JK_DRADETRO_Kompletacja_OczATR.*, LEN(JK_DRADETRO_Kompletacja_OczATR_Wartosc) as Wartosc_Lenght", "JK_DRADETRO_Kompletacja_OczATR INNER JOIN CDN.DefAtrybuty ON JK_DRADETRO_Kompletacja_OczATR.JK_DRADETRO_Kompletacja_OczATR_AtrID = CDN.DefAtrybuty.DeA_DeAId", "", " LEN(JK_DRADETRO_Kompletacja_OczATR_Wartosc) desc ", False, 0)
                    Dim Wartosc_In As String = r("TrA_Wartosc").ToString.Trim.ToUpper
                    ' For example, with fragments "ABC-" and "XL", the value "ABC-123-XL" becomes
                    ' "123-XL" and then "123-" after trimming.
                    Dim Oczysz() As DataRow = dt_Oczysz.Select(" JK_DRADETRO_Kompletacja_OczATR_AtrID = " & r("Dea_DeaID"), " Wartosc_Lenght desc ")

                    Dim zastapiono As Boolean = False
                    ' The array is sorted longest first and walked in that order, so a longer rule
                    ' is applied before a shorter one inside it. Each Replace removes every
                    ' occurrence of the rule text anywhere in the value, not only at the start or
                    ' end.
                    For i As Integer = 0 To Oczysz.Length - 1
                        Dim DataRow As DataRow = Oczysz(i)
                        Wartosc = Wartosc.Replace(DataRow("JK_DRADETRO_Kompletacja_OczATR_Wartosc").ToString.Trim.ToUpper, "").Trim.ToUpper
                        ' Compared with the untouched value, so a value is added in cleaned form
                        ' only when at least one fragment actually changed it.
                        If Wartosc_In <> Wartosc Then
                            zastapiono = True
                        End If
                    Next
                    If zastapiono Then
                        If Not id.Contains(Wartosc) Then
                            id.Add(Wartosc)
                        End If
                    End If
                End If
            Next
            DGV_Mapowanie_AtrybutyWartosci.AutoGenerateColumns = False
            ' The grid is filled by hand, not bound. Rows.Add(1) returns the index of the added
            ' row, and the value is written into that row.
            DGV_Mapowanie_AtrybutyWartosci.Rows.Clear()
            For Each ids As String In id
                Dim Nr_Row As Integer = DGV_Mapowanie_AtrybutyWartosci.Rows.Add(1)
                DGV_Mapowanie_AtrybutyWartosci.Rows(Nr_Row).Cells("DGV_Mapowanie_AtrybutyWartosci_Wart").Value = ids.Trim
            Next
        Else
            ' With no attribute selected, the value list is emptied.
            DGV_Mapowanie_AtrybutyWartosci.Rows.Clear()
        End If
    End Sub

    Public Structure JK_Atrybuty_Oczyszczanie_Class
        Public Atrybuty As List(Of JK_Atrybut_Oczyszczanie_Class)
        Public Structure JK_Atrybut_Oczyszczanie_Class
            Public Atrybut_ID As Int32
            Public Atrybut_Kod As String
            Public Atrybut_Nazwa As String
            Public Atrybut_Oczyszczanie_Wartosci As List(Of String)
        End Structure
    End Structure
    Dim JK_Atrybuty_Oczyszczanie As JK_Atrybuty_Oczyszczanie_Class = Nothing
End Class
