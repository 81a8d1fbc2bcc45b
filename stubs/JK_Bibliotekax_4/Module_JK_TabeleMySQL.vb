' Stand-in for the library's reader of the shop's MySQL/MariaDB database (MySqlConnector).
' Dane_dostepowe_MySQL holds host, login, password and database.
Imports MySqlConnector

Public Module Module_JK_TabeleMySQL

    Public Dane_dostepowe_MySQL As String() = {"", "", "", ""}

    ''' <summary>
    ''' Runs SELECT _Select FROM _From [WHERE _Where] [ORDER BY _Order] on the shop's database; on an
    ''' error it writes to the status window and returns Nothing.
    ''' </summary>
    Public Function Tabela_Select_MySQL(ByVal _Select As String, ByVal _From As String, ByVal _Where As String, ByVal _Order As String) As DataTable
        Dim _SQL As String = "SELECT " & _Select & " FROM " & _From
        If _Where.Trim <> "" Then _SQL &= " WHERE " & _Where
        If _Order.Trim <> "" Then _SQL &= " ORDER BY " & _Order
        Dim _Polaczenie As New MySqlConnectionStringBuilder With {.Server = Dane_dostepowe_MySQL(0), .UserID = Dane_dostepowe_MySQL(1), .Password = Dane_dostepowe_MySQL(2), .Database = Dane_dostepowe_MySQL(3)}
        Try
            Using _Baza As New MySqlConnection(_Polaczenie.ConnectionString)
                _Baza.Open()
                Dim _Tabela As New DataTable
                _Tabela.Load(New MySqlCommand(_SQL, _Baza).ExecuteReader())
                Return _Tabela
            End Using
        Catch ex As Exception
            Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd MySQL: " & ex.Message)
            Return Nothing
        End Try
    End Function

End Module
