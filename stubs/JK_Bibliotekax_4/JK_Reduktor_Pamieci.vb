' Stand-in for the library's memory helper.

Public Module JK_Reduktor_Pamieci

    ''' <summary>
    ''' Frees the memory of objects no longer in use.
    ''' </summary>
    Public Sub JK_Redukuj_Pamiec()
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub

End Module
