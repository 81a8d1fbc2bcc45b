''' <summary>
''' Settings the kitting tree reads on every refresh, so a change made in Form3 shows at the next one.
''' </summary>
Module Module2

    Public ReadOnly Property Rejestr_Pokazuj_atrybuty_dokumentu As String
        Get
            Return JK_Rejestry.Rejestr_Odczytaj("Pokazuj atrybuty dokumentu (DeaID)", "").ToString
        End Get
    End Property

    Public ReadOnly Property Rejestr_Pokazuj_atrybuty_pozycji As String
        Get
            Return JK_Rejestry.Rejestr_Odczytaj("Pokazuj atrybuty pozycji (DeaID)", "").ToString
        End Get
    End Property

    Public ReadOnly Property Rejestr_Pokazuj_atrybuty_towaru As String
        Get
            Return JK_Rejestry.Rejestr_Odczytaj("Pokazuj atrybuty towaru (DeaID)", "").ToString
        End Get
    End Property

    Public ReadOnly Property Rejestr_Pokazuj_RO_tylko_niezrealizowanie_oraz_w_trakcie_realizacji As String
        Get
            Return JK_Rejestry.Rejestr_Odczytaj("Pokazuj RO tylko niezrealizowane oraz w trakcie realizacji <Tak/Nie>", "Nie").ToString
        End Get
    End Property

    Public ReadOnly Property Rejestr_ID_atrybutu_Towaru_do_filtrowania_dokumentow_NIE_posiadajacych_pozycji_z_tym_towarem As String
        Get
            Return JK_Rejestry.Rejestr_Odczytaj("ID atrybutu towaru do filtrowania dokumentów NIE posiadających pozycji z tym towarem", "0").ToString
        End Get
    End Property

    ''' <summary>
    ''' True when recipes follow the attributes of the order line (only mapped components are kept).
    ''' </summary>
    Public ReadOnly Property pRec_oparta_o_Atr As Boolean
        Get
            Return JK_Rejestry.Rejestr_Odczytaj("Czy produkcja oparta o atrybuty <Tak/Nie>", False).ToString.Trim.ToUpper = "TAK"
        End Get
    End Property

End Module
