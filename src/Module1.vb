' Collects pending cell assignments for data-bound rows and applies them in one batch.
' AddNew_Cell_Value_Pair appends a row view, a column name and a value to an array held in the
' structure. AcceptChanges writes each value into its row, commits it and can empty the list
' afterwards.
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Configuration
Imports JK_Bibliotekax_4.Module_JK_Funkcje
Imports JK_Bibliotekax_4.Module_JK_Excel
Imports JK_Bibliotekax_4.Module_JK_TabeleAccess
Imports JK_Bibliotekax_4.Module_JK_SQLSerwer
Imports JK_Bibliotekax_4.Module_JK_XML
Imports JK_Bibliotekax_4.Module_Komunikat
Imports JK_Bibliotekax_4.JK_Funkcje_Graficzne

Public Module Module1
    Structure _Ustaw_Cell_Value_Pair_Class
        ''' <summary>
        ''' A pending assignment: put _Value into column _Cell of the row behind _DataRowView.
        ''' </summary>
        Structure Cell_Value_Pair_Class
            Dim _DataRowView As System.Data.DataRowView
            Dim _Cell As String
            Dim _Value As Object
        End Structure
        Dim Ustaw_Cell_Value_Pair As Cell_Value_Pair_Class()
        ''' <summary>
        ''' Grows the array by one element on each call. Nothing becomes length 1, and length 3
        ''' becomes length 4 with the new pair at index 3. The returned element is a copy of a
        ''' structure, so changing it leaves the stored pair unchanged.
        ''' </summary>
        Function AddNew_Cell_Value_Pair(ByRef _DataRowView As System.Data.DataRowView, _Cell As String, _Value As Object) As Cell_Value_Pair_Class
            Try
                If IsNothing(Ustaw_Cell_Value_Pair) Then
                    ReDim Preserve Ustaw_Cell_Value_Pair(0)
                Else
                    ReDim Preserve Ustaw_Cell_Value_Pair(Ustaw_Cell_Value_Pair.Length)
                End If
                With Ustaw_Cell_Value_Pair(Ustaw_Cell_Value_Pair.Length - 1)
                    ._Cell = _Cell
                    ._Value = _Value
                    ._DataRowView = _DataRowView
                End With
                Return Ustaw_Cell_Value_Pair(Ustaw_Cell_Value_Pair.Length - 1)
            Catch ex As Exception
                JK_Komunikat(_Tlo.Czerwone, _Ikona.Blad, "", "Błąd dodawania (Ustaw_Cell_Value_Pair): " & ex.Message, "", _Button_Ikona.OK, "", _Button_Ikona.Brak, True, -1, DialogResult.OK, -1, "", _Button_Ikona.Brak, Nothing)
            End Try
        End Function
        ''' <summary>
        ''' Pairs are applied in the order they were added, so a later pair for the same cell
        ''' overwrites an earlier one.
        ''' </summary>
        Function AcceptChanges(_With_Clear_Pair As Boolean)
            Dim index As Integer = 0
            For index = 0 To Ustaw_Cell_Value_Pair.Length - 1
                Ustaw_Cell_Value_Pair(index)._DataRowView.Row(Ustaw_Cell_Value_Pair(index)._Cell) = Ustaw_Cell_Value_Pair(index)._Value
                Ustaw_Cell_Value_Pair(index)._DataRowView.Row.EndEdit()
                ' DataRow.AcceptChanges marks the row Unchanged. A data adapter update afterwards
                ' therefore does not send these values to a database.
                Ustaw_Cell_Value_Pair(index)._DataRowView.Row.AcceptChanges()
            Next
            If _With_Clear_Pair = True Then
                Clear_Cell_Value_Pair()
            End If
        End Function
        Sub Clear_Cell_Value_Pair()
            ' Setting the array to Nothing makes the next AddNew_Cell_Value_Pair start again at
            ' index 0.
            Ustaw_Cell_Value_Pair = Nothing
        End Sub

    End Structure
End Module
