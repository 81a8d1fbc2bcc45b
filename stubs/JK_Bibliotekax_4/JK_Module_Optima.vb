' Plain stand-in for the library's ERP login and session (reached only past the licence check):
' it logs in to the in-memory ERP stand-in (stubs/Optima).

Public Module JK_Module_Optima

    Public JK_DRADETRO_Login As CDNBase.Login
    Public JK_DRADETRO_Sesja As CDNBase.Session

    ''' <summary>
    ''' Logs in with the given ERP modules ("KB;HA") and hands the login back in _Login.
    ''' </summary>
    Public Function JK_CDN_Logowanie_DRADETRO(ByVal _Moduly As String, Optional ByVal _Operator As String = "", Optional ByVal _Aplikacja As CDNBase.Application = Nothing, Optional ByRef _Login As CDNBase.Login = Nothing, Optional ByVal _Pokaz_Blad As Boolean = False) As Boolean
        _Login = New CDNBase.Login
        Return True
    End Function

    Public Sub Wylogowanie()
        JK_DRADETRO_Sesja = Nothing
        JK_DRADETRO_Login = Nothing
    End Sub

End Module

Public Module JK_Module1

    ''' <summary>
    ''' ERP parameter T_7 of the logged-in session ("TAK"/"NIE").
    ''' </summary>
    Public Logowanie_ParamT_7 As String = "NIE"

End Module
