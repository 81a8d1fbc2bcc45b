' Stand-ins for the library's small windows: text and number prompts, the wait window and the
' report engine's print window (JK_Drukuj, a plain window: the report engine can't be had here).

Public Class JK_Form_WprowadzMemo
    Inherits Form

    Public Label As New Label With {.Dock = DockStyle.Top, .Height = 20}
    Public TextBox As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ScrollBars = ScrollBars.Vertical}

    Public Sub New()
        Text = "Wprowadź tekst"
        Size = New Size(420, 260)
        StartPosition = FormStartPosition.CenterParent
        Dim _Panel As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        Dim _Anuluj As New Button With {.Text = "Anuluj", .DialogResult = DialogResult.Cancel}
        Dim _OK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        _Panel.Controls.AddRange({_Anuluj, _OK})
        Controls.AddRange({TextBox, Label, _Panel})
        CancelButton = _Anuluj
    End Sub

End Class

Public Class JK_Form_Wprowadz_Liczba
    Inherits Form

    Public Label_Grupy As New Label With {.Dock = DockStyle.Top, .Height = 20}
    Public NumericUpDown As New NumericUpDown With {.Dock = DockStyle.Top}

    Public Sub New()
        Text = "Wprowadź liczbę"
        Size = New Size(300, 130)
        StartPosition = FormStartPosition.CenterParent
        Dim _OK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        Controls.AddRange({NumericUpDown, Label_Grupy, _OK})
        AcceptButton = _OK
    End Sub

End Class

Public Class JK_Wait
    Inherits Form

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        ShowInTaskbar = False
        BackColor = Color.AliceBlue
        Controls.Add(New Label With {.Text = "Proszę czekać...", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
    End Sub

End Class

''' <summary>
''' Plain stand-in for the report engine's print window: it shows the report file, the selection
''' formula and the parameters it was given.
''' </summary>
Public Class JK_Drukuj
    Inherits Form

    Public Raport As String = ""
    Public Formula As String = ""
    Public Parametry As New List(Of String)
    Private ReadOnly _Opis As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Name = "TextBox_Opis"}

    Public Sub New()
        Text = "Wydruk"
        Size = New Size(640, 360)
        Controls.Add(_Opis)
    End Sub

    Public Sub Drukuj_Raport(ByVal _Eksport As Boolean, ByVal _Drukarka As Object, ByVal _ReportSource As String, ByVal _SelectionFormula As String, ByVal _Parametry As Object, ByVal _TopMost As Boolean, ByVal _TylkoDrukuj As Boolean)
        Raport = _ReportSource
        Formula = _SelectionFormula
        If Not IsNothing(_Parametry) Then
            For Each _Parametr As String() In _Parametry
                Parametry.Add(_Parametr(0) & " = " & _Parametr(1))
            Next
        End If
        _Opis.Text = "Raport: " & Raport & vbCrLf & "Formuła: " & Formula & vbCrLf & "Parametry: " & String.Join("; ", Parametry)
        TopMost = _TopMost
        If Not _TylkoDrukuj Then Show()
    End Sub

End Class
