' Makes sure the SQL Server tables behind this control exist, then keeps their derived data
' current. Dodaj_Tabele reads a registry flag tied to the application version. While that flag
' says no, it creates or extends three tables, adds a trigger that maintains the modification
' timestamp, and finally marks the flag as done so later starts of the same version skip that
' work. Whatever the flag says, each call fills in missing integer keys and rebuilds the indexes
' of two tables. The backfill reads the KEY_Int column that the schema step adds, so the schema
' step has to run first at least once.
Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs the one-time schema step for the current version, then the per-call backfill and index
    ''' rebuild, all through the shared table module against _Serwer_Baza.
    ''' </summary>
    Private Sub Dodaj_Tabele()

        Dim _do_zrobienia As String = JK_Bibliotekax_4.JK_Rejestry.Rejestr_OdczytajPath_DopiszJakNieMa("Aktualizacje tabel", "Aktualizacja tabel " & My.Application.Info.Version.ToString, "Nie").ToString.Trim.ToUpper

        ' Only the exact text NIE enters the block. "Tak" or any other stored value skips the
        ' schema step entirely.
        If _do_zrobienia = "NIE" Then
            ' The table is created with its ID column before any column call. The trigger built
            ' below refers to both the ID and TS_Mod columns, so this ordering has to hold.
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja", "JK_DRADETRO_Kompletacja_ID")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja", "JK_DRADETRO_Kompletacja_KEY", "[nvarchar](max)", False, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja", "JK_DRADETRO_Kompletacja_Status", "[nvarchar](max)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja", "JK_DRADETRO_Kompletacja_Uwagi", "[nvarchar](max)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja", "JK_DRADETRO_Kompletacja_Wyprodukowano", "[numeric](18,4)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja", "JK_DRADETRO_Kompletacja_StatusKody", "[nvarchar](max)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja", "JK_DRADETRO_Kompletacja_TrnId", "[int]", True, "-1")
            ' TS_Zal and TS_Mod both get getdate() as their default, so a new row starts with
            ' equal timestamps. After that, only TS_Mod is moved forward by the trigger.
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja", "JK_DRADETRO_Kompletacja_TS_Zal", "[datetime]", True, "getdate()")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja", "JK_DRADETRO_Kompletacja_TS_Mod", "[datetime]", True, "getdate()")
            ' KEY_Int is added with no default, so rows that already exist have it null until the
            ' backfill after this block computes it.
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja", "JK_DRADETRO_Kompletacja_KEY_Int", "[int]", True, "")

            Dim _d As DataTable

            ' Looks the trigger up by name in sys.objects. Zero rows means it does not exist yet.
            ' Checking first keeps a rerun, such as after a version change, from issuing CREATE
            ' TRIGGER for a trigger that is already there.
            _d = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("*", "sys.objects", "object_id = OBJECT_ID(N'[dbo].[JK_DRADETRO_Kompletacja_INSERT_DELETE_UPDATE]')  ", "", False, 0)
            If _d.Rows.Count = 0 Then
                ' zrób trigera
                Dim _trig As String = ""

                _trig &= " CREATE TRIGGER JK_DRADETRO_Kompletacja_INSERT_DELETE_UPDATE ON  dbo.JK_DRADETRO_Kompletacja AFTER INSERT,DELETE,UPDATE "
                _trig &= " AS  BEGIN "
                _trig &= " " & vbTab & "SET NOCOUNT ON; "
                ' Inserted holds the new rows for an INSERT and the after-images for an UPDATE.
                ' For a DELETE it is empty, so this statement touches no rows. SET NOCOUNT ON
                ' keeps the trigger from returning row-count messages to the caller.
                _trig &= " " & vbTab & "UPDATE dbo.JK_DRADETRO_Kompletacja SET JK_DRADETRO_Kompletacja_TS_Mod = GETDATE() WHERE JK_DRADETRO_Kompletacja_ID IN (SELECT DISTINCT JK_DRADETRO_Kompletacja_ID FROM Inserted) "
                _trig &= " END "

                ' The trigger text is sent as a single statement through the module's command
                ' method.
                JK_Bibliotekax_4.Module_JK_Tabele.Tabela_WykonajPolecenie(_trig, False, 0)
            End If
            ' Second table, built the same way: first the table with its ID column, then each
            ' column with its SQL type, flag and default text.
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_ID")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_User", "[nvarchar](50)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_Sesja", "[nvarchar](50)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_Path", "[nvarchar](max)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_Naglowek_Text", "[nvarchar](250)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_Naglowek_Data", "[date]", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_Poziom", "[int]", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_Typ", "[nvarchar](50)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_ParentID", "[nvarchar](50)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_CurrentID", "[nvarchar](50)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_Kod", "[nvarchar](50)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_Nazwa", "[nvarchar](250)", True, "")
            ' decimal(18, 4) holds up to 14 digits before the point and 4 after, so a value such
            ' as 12.3456 is stored exactly. Dostepne below uses the same type.
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_Wymagane", "[decimal](18, 4)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_JM", "[nvarchar](50)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_Dostepne", "[decimal](18, 4)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_FOTO", "[binary](50)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_Uwagi", "[nvarchar](max)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_Status", "[nvarchar](max)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_Wartosc_Atr", "[nvarchar](max)", True, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Wydr", "JK_DRADETRO_Kompletacja_Wydr_TS_Zal", "[datetime]", True, "getdate()")

            ' Third table. Every column here passes False. Its datetime default is written as
            ' "(getdate())" in parentheses, unlike the bare getdate() used in the other two
            ' tables.
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Prac", "JK_DRADETRO_Kompletacja_Prac_ID")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Prac", "JK_DRADETRO_Kompletacja_Prac_KplID", "[int]", False, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Prac", "JK_DRADETRO_Kompletacja_Prac_PracID", "[int]", False, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Prac", "JK_DRADETRO_Kompletacja_Prac_Wyprodukowano", "[decimal](18, 4)", False, "")
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Kolumna_Zmien_Dodaj_Jak_Nie_Ma("dbo", JK_Bibliotekax_4.Module_JK_Tabele._Serwer_Baza, "JK_DRADETRO_Kompletacja_Prac", "JK_DRADETRO_Kompletacja_Prac_DT", "[datetime]", False, "(getdate())")

            ' Reached only after every call above has returned. If one of them throws, the flag is
            ' never written, and the next start runs the whole block again.
            JK_Bibliotekax_4.JK_Rejestry.Rejestr_ZapiszPath("Aktualizacje tabel", "Aktualizacja tabel " & My.Application.Info.Version.ToString, "Tak", False)

        End If


        ' Runs on every call, not just after a version change. Only rows whose KEY_Int is still
        ' null are selected, so rows filled in earlier are not recomputed.
        Dim _t_kpl As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("*", "dbo.JK_DRADETRO_Kompletacja", " JK_DRADETRO_Kompletacja_KEY_Int is null ", "", False, 0)
        For Each _dr_kpl As DataRow In _t_kpl.Rows
            ' KEY_Int is the CRC32 of the text key, computed over its UTF-8 bytes and written back
            ' by ID. One UPDATE goes to the server per selected row, so 500 null rows mean 500
            ' separate commands.
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_WykonajPolecenie("update dbo.JK_DRADETRO_Kompletacja set JK_DRADETRO_Kompletacja_KEY_Int = " & CStr(JK_Bibliotekax_4.JK_CRC32_Module.JK_CRC32_Oddaj(CStr(_dr_kpl("JK_DRADETRO_Kompletacja_KEY")), JK_Bibliotekax_4.JK_CRC32_Module._Encoding_Enum.UTF8)) & " where JK_DRADETRO_Kompletacja_ID = " & _dr_kpl("JK_DRADETRO_Kompletacja_ID"), False, 0)
        Next


        ' The rebuild runs unconditionally on every call, for the main table and the Wydr table.
        ' The Prac table is left out.
        JK_Bibliotekax_4.Module_JK_Tabele.Tabela_WykonajPolecenie("ALTER INDEX ALL ON dbo.JK_DRADETRO_Kompletacja REBUILD", False, 0)
        JK_Bibliotekax_4.Module_JK_Tabele.Tabela_WykonajPolecenie("ALTER INDEX ALL ON dbo.JK_DRADETRO_Kompletacja_Wydr REBUILD", False, 0)

    End Sub


End Class
