' Stand-in for the library's grid helpers: column widths and order kept in the settings store,
' group "Ustawienia DGV", as "<grid>_<column>_Width" and "<grid>_<column>_DisplayIndex".

Public Module JK_Funkcje_DGV

    Private _Odczyt_Kolejnosci As Boolean = False

    ''' <summary>
    ''' From now on a column moved by the user keeps its place in the settings.
    ''' </summary>
    Public Sub JK_DGV_Init(ByVal _DGV As DataGridView)
        AddHandler _DGV.ColumnDisplayIndexChanged, Sub(sender As Object, e As DataGridViewColumnEventArgs)
                                                       If _Odczyt_Kolejnosci Then Exit Sub
                                                       For Each _Kolumna As DataGridViewColumn In _DGV.Columns
                                                           JK_Rejestry.Rejestr_ZapiszPath("Ustawienia DGV", _DGV.Name & "_" & _Kolumna.Name & "_DisplayIndex", _Kolumna.DisplayIndex)
                                                       Next
                                                   End Sub
    End Sub

    Public Sub JK_Funkcje_DGV_Columns_Width_Read(ByVal _DGV As DataGridView)
        For Each _Kolumna As DataGridViewColumn In _DGV.Columns
            Dim _Szerokosc As Integer
            If Integer.TryParse(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", _DGV.Name & "_" & _Kolumna.Name & "_Width", _Kolumna.Width) & "", _Szerokosc) Then _Kolumna.Width = _Szerokosc
        Next
    End Sub

    ''' <summary>
    ''' Puts the columns in their stored order.
    ''' </summary>
    Public Sub JK_Funkcje_DGV_Columns_DisplayIndex_Read(ByVal _DGV As DataGridView)
        Dim _Kolejnosc As New List(Of KeyValuePair(Of Integer, DataGridViewColumn))
        For Each _Kolumna As DataGridViewColumn In _DGV.Columns
            Dim _Indeks As Integer
            If Integer.TryParse(JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Ustawienia DGV", _DGV.Name & "_" & _Kolumna.Name & "_DisplayIndex", _Kolumna.DisplayIndex) & "", _Indeks) Then _Kolejnosc.Add(New KeyValuePair(Of Integer, DataGridViewColumn)(_Indeks, _Kolumna))
        Next
        _Odczyt_Kolejnosci = True
        Try
            ' In the stored order each column goes past the last place (Mono renumbers the places
            ' after each move), so they end up in that order.
            For Each _Para In _Kolejnosc.OrderBy(Function(p) p.Key)
                _Para.Value.DisplayIndex = _DGV.Columns.Count
            Next
        Finally
            _Odczyt_Kolejnosci = False
        End Try
    End Sub

End Module
