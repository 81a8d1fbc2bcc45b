' Stand-in for the library's licence check. The licence server can't be had, so it always refuses:
' the program runs as the demo version, and nothing passes this check.

Public Module Module_JK_Licencja

    Public ReadOnly Property _Czy_Wersja_Demo As Boolean
        Get
            Return True
        End Get
    End Property

End Module
