' Stand-in for the library's data layer. It talks to the SQL Server stand-in (PostgreSQL, see
' stubs/sqlserver) and adapts the T-SQL the program sends (Adaptuj_TSQL) before running it.
' The connection string comes from the environment variable JK_SQL (an Npgsql connection string).
Imports System.Text.RegularExpressions
Imports Npgsql

Public Module Module_JK_Tabele

    Private Const Polaczenie_Domyslne As String = "Host=localhost;Port=54329;Username=postgres;Database=jk_kompletacja"

    Private Function Polaczenie() As String
        Dim _Polaczenie As String = Environment.GetEnvironmentVariable("JK_SQL")
        If String.IsNullOrEmpty(_Polaczenie) Then _Polaczenie = Polaczenie_Domyslne
        Return _Polaczenie
    End Function

    ''' <summary>
    ''' Name of the database the program works on.
    ''' </summary>
    Public ReadOnly Property _Serwer_Baza As String
        Get
            Return New NpgsqlConnectionStringBuilder(Polaczenie()).Database
        End Get
    End Property

    ''' <summary>
    ''' Runs SELECT _Select FROM _From [WHERE _Where] [ORDER BY _Order] and returns the rows. Values
    ''' in _Parametry are bound as @p0, @p1, ... A database error goes to the status window and is
    ''' thrown again.
    ''' </summary>
    Public Function Tabela_Select(ByVal _Select As String, ByVal _From As String, ByVal _Where As String, ByVal _Order As String, Optional ByVal _Pokaz_Blad As Boolean = False, Optional ByVal _Polaczenie_Nr As Integer = 0, Optional ByVal _Parametry() As Object = Nothing) As DataTable
        Dim _SQL As String = "SELECT " & _Select & " FROM " & _From
        If (_Where & "").Trim <> "" Then _SQL &= " WHERE " & _Where
        If (_Order & "").Trim <> "" Then _SQL &= " ORDER BY " & _Order
        Dim _Tabela As New DataTable
        Wykonaj(_SQL, _Parametry, Sub(_Polecenie) _Tabela.Load(_Polecenie.ExecuteReader()))
        Return _Tabela
    End Function

    ''' <summary>
    ''' Runs a command and returns the number of rows it changed.
    ''' </summary>
    Public Function Tabela_WykonajPolecenie(ByVal _Polecenie_SQL As String, Optional ByVal _Pokaz_Blad As Boolean = False, Optional ByVal _Polaczenie_Nr As Integer = 0, Optional ByVal _Parametry() As Object = Nothing) As Integer
        Dim _Wiersze As Integer = 0
        Wykonaj(_Polecenie_SQL, _Parametry, Sub(_Polecenie) _Wiersze = _Polecenie.ExecuteNonQuery())
        Return Math.Max(_Wiersze, 0)
    End Function

    ''' <summary>
    ''' INSERT INTO _Tabela (_Kolumny) VALUES (_Wartosci); returns the new row's _Kolumna_ID.
    ''' </summary>
    Public Function Tabela_Insert(ByVal _Tabela As String, ByVal _Kolumny As String, ByVal _Wartosci As String, ByVal _Kolumna_ID As String, ByVal _Kolumna_Zwracana As String, Optional ByVal _Pokaz_Blad As Boolean = False, Optional ByVal _Polaczenie_Nr As Integer = 0) As Integer
        Dim _ID As Integer = -1
        Wykonaj("INSERT INTO " & _Tabela & " (" & _Kolumny & ") VALUES (" & _Wartosci & ") RETURNING " & _Kolumna_Zwracana, Nothing,
                Sub(_Polecenie) _ID = CInt(_Polecenie.ExecuteScalar()))
        Return _ID
    End Function

    ''' <summary>
    ''' Creates _Schemat._Tabela with an identity key column _Kolumna_ID when it does not exist.
    ''' </summary>
    Public Sub Tabela_Dodaj_Jak_Nie_Ma(ByVal _Schemat As String, ByVal _Baza As String, ByVal _Tabela As String, ByVal _Kolumna_ID As String)
        Tabela_WykonajPolecenie("CREATE TABLE IF NOT EXISTS " & _Schemat & "." & _Tabela & " (" & _Kolumna_ID & " serial PRIMARY KEY)")
    End Sub

    ''' <summary>
    ''' Adds the column, or changes its type when it is there. _Typ is a T-SQL type such as
    ''' [nvarchar](max), [numeric](18,4) or [datetime]; _Domyslna a default such as getdate() or -1.
    ''' Texts become the stand-in's nvarchar, which compares without regard to letter case.
    ''' </summary>
    Public Sub Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma(ByVal _Schemat As String, ByVal _Baza As String, ByVal _Tabela As String, ByVal _Kolumna As String, ByVal _Typ As String, ByVal _Null As Boolean, ByVal _Domyslna As String)
        Dim _Typ_PG As String = Typ_PG(_Typ)
        Dim _Jest As DataTable = Tabela_Select("1", "information_schema.columns", "table_schema = lower(@p0) and table_name = lower(@p1) and column_name = lower(@p2)", "", False, 0, {_Schemat, _Tabela, _Kolumna})
        If _Jest.Rows.Count > 0 Then
            Tabela_WykonajPolecenie("ALTER TABLE " & _Schemat & "." & _Tabela & " ALTER COLUMN " & _Kolumna & " TYPE " & _Typ_PG)
        Else
            Tabela_WykonajPolecenie("ALTER TABLE " & _Schemat & "." & _Tabela & " ADD COLUMN " & _Kolumna & " " & _Typ_PG &
                                    IIf(_Domyslna.Trim <> "", " DEFAULT " & _Domyslna, "") & IIf(_Null, " NULL", " NOT NULL"))
        End If
    End Sub

    Private Function Typ_PG(ByVal _Typ As String) As String
        Dim _Dopasowanie As Match = Regex.Match(_Typ.Replace("[", "").Replace("]", ""), "^\s*(\w+)\s*(\((.*)\))?\s*$")
        Dim _Nazwa As String = _Dopasowanie.Groups(1).Value.ToLower
        Dim _Rozmiar As String = _Dopasowanie.Groups(3).Value.Trim
        Select Case _Nazwa
            Case "nvarchar"
                Return "nvarchar"
            Case "numeric", "decimal"
                Return "numeric(" & _Rozmiar & ")"
            Case "int"
                Return "integer"
            Case "binary"
                Return "bytea"
            Case Else
                Return _Nazwa
        End Select
    End Function

    ''' <summary>
    ''' Creates dbo.JK_DostepneMagTwr(date, warehouse, goods): the stock of the goods in the warehouse
    ''' up to the date, as column Dostepne.
    ''' </summary>
    Public Sub Dodaj_Funkcje_SQL_JK_DostepneMagTwr(ByVal _Schemat As String)
        Tabela_WykonajPolecenie("CREATE OR REPLACE FUNCTION dbo.JK_DostepneMagTwr(_Data timestamp, _MagId integer, _TwrId integer) " &
                                "RETURNS TABLE (Dostepne numeric) LANGUAGE sql STABLE AS $$ " &
                                "SELECT sum(TwZ_Ilosc) FROM cdn.TwrZasoby WHERE TwZ_MagId = _MagId AND TwZ_TwrId = _TwrId AND TwZ_Data <= _Data $$")
    End Sub

    Private Sub Wykonaj(ByVal _SQL As String, ByVal _Parametry() As Object, ByVal _Akcja As Action(Of NpgsqlCommand))
        Dim _SQL_PG As String = Adaptuj_TSQL(_SQL)
        Try
            Using _Polaczenie As New NpgsqlConnection(Polaczenie())
                _Polaczenie.Open()
                Using _Polecenie As New NpgsqlCommand(_SQL_PG, _Polaczenie)
                    If Not IsNothing(_Parametry) Then
                        For i As Integer = 0 To _Parametry.Length - 1
                            _Polecenie.Parameters.AddWithValue("p" & i, If(_Parametry(i), DBNull.Value))
                        Next
                    End If
                    _Akcja(_Polecenie)
                End Using
            End Using
        Catch ex As Exception
            Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd SQL: " & ex.Message & " | " & _SQL_PG)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Turns the T-SQL the program writes into PostgreSQL, one small rule each.
    ''' </summary>
    Public Function Adaptuj_TSQL(ByVal _SQL As String) As String
        Dim _Wyzwalacz As Match = Regex.Match(_SQL, "^\s*CREATE\s+TRIGGER\s+(\w+)\s+ON\s+([\w\.]+)\s+AFTER\s+([\w\s,]+?)\s+AS\s+BEGIN\s+(.*)\s+END\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If _Wyzwalacz.Success Then Return Wyzwalacz_PG(_Wyzwalacz)
        _SQL = Regex.Replace(_SQL, "\[(\w+)\]", "$1")
        _SQL = Regex.Replace(_SQL, "^\s*IF\s+OBJECT_ID\s*\(.*?\)\s+IS\s+NOT\s+NULL\s+DROP\s+VIEW\s+", "DROP VIEW IF EXISTS ", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        _SQL = Regex.Replace(_SQL, "^\s*ALTER\s+INDEX\s+ALL\s+ON\s+([\w\.]+)\s+REBUILD\s*$", "REINDEX TABLE $1", RegexOptions.IgnoreCase)
        _SQL = Regex.Replace(_SQL, "^\s*delete\s+(?!from\b)", "DELETE FROM ", RegexOptions.IgnoreCase)
        _SQL = Regex.Replace(_SQL, "\bCHAR\s*\(\s*(\d+)\s*\)", "chr($1)", RegexOptions.IgnoreCase)
        Return Top_Na_Limit(_SQL)
    End Function

    ''' <summary>
    ''' TOP (n) after SELECT becomes LIMIT n at the end of that SELECT: before the bracket that
    ''' closes its subquery, or at the end of the statement.
    ''' </summary>
    Private Function Top_Na_Limit(ByVal _SQL As String) As String
        Dim _Top As Match = Regex.Match(_SQL, "\bTOP\s*\(?\s*(\d+)\s*\)?", RegexOptions.IgnoreCase)
        Do While _Top.Success
            Dim _Poziom As Integer = 0
            Dim _W_Tekscie As Boolean = False
            Dim _Koniec As Integer = _SQL.Length
            For i As Integer = _Top.Index + _Top.Length To _SQL.Length - 1
                Dim _Znak As Char = _SQL(i)
                If _Znak = "'"c Then _W_Tekscie = Not _W_Tekscie
                If _W_Tekscie Then Continue For
                If _Znak = "("c Then _Poziom += 1
                If _Znak = ")"c Then _Poziom -= 1
                If _Poziom < 0 Then
                    _Koniec = i
                    Exit For
                End If
            Next
            _SQL = _SQL.Substring(0, _Top.Index) & _SQL.Substring(_Top.Index + _Top.Length, _Koniec - _Top.Index - _Top.Length) &
                   " LIMIT " & _Top.Groups(1).Value & " " & _SQL.Substring(_Koniec)
            _Top = Regex.Match(_SQL, "\bTOP\s*\(?\s*(\d+)\s*\)?", RegexOptions.IgnoreCase)
        Loop
        Return _SQL
    End Function

    ''' <summary>
    ''' A T-SQL AFTER trigger becomes a row trigger whose function runs the same body, with Inserted
    ''' read as the new row. It does not fire again from its own update.
    ''' </summary>
    Private Function Wyzwalacz_PG(ByVal _Wyzwalacz As Match) As String
        Dim _Nazwa As String = _Wyzwalacz.Groups(1).Value
        Dim _Tabela As String = _Wyzwalacz.Groups(2).Value
        Dim _Schemat As String = IIf(_Tabela.Contains("."), _Tabela.Split("."c)(0), "dbo")
        Dim _Zdarzenia As String = String.Join(" OR ", _Wyzwalacz.Groups(3).Value.Split(","c).Select(Function(z) z.Trim))
        Dim _Tresc As String = Regex.Replace(_Wyzwalacz.Groups(4).Value, "SET\s+NOCOUNT\s+ON\s*;", "", RegexOptions.IgnoreCase)
        _Tresc = Regex.Replace(_Tresc, "\bFROM\s+Inserted\b", "FROM (SELECT NEW.*) AS Inserted", RegexOptions.IgnoreCase).Trim
        Return "CREATE OR REPLACE FUNCTION " & _Schemat & "." & _Nazwa & "_fn() RETURNS trigger LANGUAGE plpgsql AS $$ BEGIN " &
               "IF pg_trigger_depth() > 1 THEN RETURN NULL; END IF; " & _Tresc.TrimEnd(";"c) & "; RETURN NULL; END $$; " &
               "CREATE TRIGGER " & _Nazwa & " AFTER " & _Zdarzenia & " ON " & _Tabela & " FOR EACH ROW EXECUTE FUNCTION " & _Schemat & "." & _Nazwa & "_fn();"
    End Function

End Module
