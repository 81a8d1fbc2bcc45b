''' <summary>
''' Creates a JK_Drukuj, passes it the caller's report source, selection formula, parameters and two
''' flags, and returns that same instance as a Form.
''' </summary>
Module Module_Form_Drukuj

    Function Drukuj_Raport(ByVal _ReportSource As String, ByVal _SelectionFormula As String, ByVal _Parametry As Object, ByVal _TopMost As Boolean, ByVal _TylkoDrukuj As Boolean) As Windows.Forms.Form
        Dim _Jk_Drukuj = New JK_Drukuj
        ' The first two arguments are always False and Nothing here; the caller's five values pass
        ' through unchanged.
        _Jk_Drukuj.Drukuj_Raport(False, Nothing, _ReportSource, _SelectionFormula, _Parametry, _TopMost, _TylkoDrukuj)
        Return _Jk_Drukuj
    End Function

End Module
