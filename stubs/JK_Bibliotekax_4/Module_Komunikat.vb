' Stand-in for the library's message window: a modal form with the text and up to three buttons.

Public Module Module_Komunikat

    ''' <summary>
    ''' The answer: the number of the button pressed, so the first button answers Tak.
    ''' </summary>
    Public Enum JK_Komunikat_DialogResult_Enum
        Brak = 0
        Tak = 1
    End Enum

    ''' <summary>
    ''' Shows _Tekst ("||" breaks a line) with the buttons that have a text or an icon and returns
    ''' which one was pressed; closing the window answers Brak.
    ''' </summary>
    Public Function JK_Komunikat(ByVal _Tlo As JK_Funkcje_Graficzne._Tlo, ByVal _Ikona As JK_Funkcje_Graficzne._Ikona, ByVal _Tytul As String, ByVal _Tekst As String,
                                 ByVal _Przycisk1 As String, ByVal _Przycisk1_Ikona As JK_Funkcje_Graficzne._Button_Ikona,
                                 ByVal _Przycisk2 As String, ByVal _Przycisk2_Ikona As JK_Funkcje_Graficzne._Button_Ikona,
                                 Optional ByVal _Modalny As Boolean = True, Optional ByVal _Czas As Integer = -1,
                                 Optional ByVal _Domyslny_Wynik As DialogResult = DialogResult.OK, Optional ByVal _Domyslny_Przycisk As Integer = -1,
                                 Optional ByVal _Przycisk3 As String = "", Optional ByVal _Przycisk3_Ikona As JK_Funkcje_Graficzne._Button_Ikona = JK_Funkcje_Graficzne._Button_Ikona.Brak,
                                 Optional ByVal _Wlasciciel As Object = Nothing) As JK_Komunikat_DialogResult_Enum
        Dim _Forma As New Form With {.Text = IIf(_Tytul = "", "Komunikat", _Tytul), .StartPosition = FormStartPosition.CenterScreen,
                                     .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False,
                                     .Size = New Size(460, 220), .Name = "JK_Komunikat",
                                     .BackColor = IIf(_Tlo = JK_Funkcje_Graficzne._Tlo.Czerwone, Color.MistyRose, Color.AliceBlue)}
        _Forma.Controls.Add(New Label With {.Text = _Tekst.Replace("||", vbCrLf).Trim, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        Dim _Panel As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
        _Forma.Controls.Add(_Panel)
        Dim _Przyciski = {New With {.Tekst = _Przycisk1, .Ikona = _Przycisk1_Ikona}, New With {.Tekst = _Przycisk2, .Ikona = _Przycisk2_Ikona}, New With {.Tekst = _Przycisk3, .Ikona = _Przycisk3_Ikona}}
        Dim _Wynik As JK_Komunikat_DialogResult_Enum = JK_Komunikat_DialogResult_Enum.Brak
        For i As Integer = _Przyciski.Length - 1 To 0 Step -1
            Dim _Numer As Integer = i + 1
            Dim _Przycisk = _Przyciski(i)
            If _Przycisk.Tekst = "" And _Przycisk.Ikona = JK_Funkcje_Graficzne._Button_Ikona.Brak Then Continue For
            Dim _Button As New Button With {.Text = IIf(_Przycisk.Tekst = "", _Przycisk.Ikona.ToString, _Przycisk.Tekst), .AutoSize = True, .Name = "Button" & _Numer}
            AddHandler _Button.Click, Sub()
                                          _Wynik = _Numer
                                          _Forma.Close()
                                      End Sub
            _Panel.Controls.Add(_Button)
        Next
        _Forma.ShowDialog()
        _Forma.Dispose()
        Return _Wynik
    End Function

End Module
