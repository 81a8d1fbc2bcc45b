' Stand-in for the library's base window: a form with a status strip above (SS_Gorny) and one below
' (SS_Dolny, holding TSL_Status) and the options place _Form_Opcje.

Public Class Form_Pusta
    Inherits Form

    Public WithEvents SS_Gorny As StatusStrip
    Public WithEvents SS_Dolny As StatusStrip
    Public WithEvents TSL_Status As ToolStripStatusLabel
    Public WithEvents _Form_Opcje As Panel

    Public Sub New()
        SS_Gorny = New StatusStrip With {.Name = "SS_Gorny", .Dock = DockStyle.Top, .SizingGrip = False}
        SS_Dolny = New StatusStrip With {.Name = "SS_Dolny", .Dock = DockStyle.Bottom}
        TSL_Status = New ToolStripStatusLabel With {.Name = "TSL_Status", .Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
        _Form_Opcje = New Panel With {.Name = "_Form_Opcje", .Size = Size.Empty, .Visible = False}
        SS_Dolny.Items.Add(TSL_Status)
        Controls.Add(_Form_Opcje)
        Controls.Add(SS_Gorny)
        Controls.Add(SS_Dolny)
    End Sub

    ''' <summary>
    ''' Sets the window's title.
    ''' </summary>
    Public Sub Ustaw_Tytul_Formatki(ByVal _Tytul As String)
        Text = _Tytul
    End Sub

End Class
