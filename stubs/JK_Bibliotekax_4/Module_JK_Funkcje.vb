' Stand-in for the library's general helpers: only the members the program calls.

Public Module Module_JK_Funkcje

    ''' <summary>
    ''' Marker for an empty branch; does nothing.
    ''' </summary>
    Public Sub oo()
    End Sub

    ''' <summary>
    ''' Marker at the end of a step; does nothing.
    ''' </summary>
    Public Sub JK_LastCharf()
    End Sub

    ''' <summary>
    ''' The text ending with _Znak: "C:\Etykiety" with "\" gives "C:\Etykiety\".
    ''' </summary>
    Public Function JK_LastChar(ByVal _Tekst As String, ByVal _Znak As String) As String
        If _Tekst.EndsWith(_Znak) Then Return _Tekst
        Return _Tekst & _Znak
    End Function

    ''' <summary>
    ''' True shows the wait cursor while a long operation runs; False takes it away.
    ''' </summary>
    Public Sub JK_Powiedz(ByVal _Zajety As Boolean)
        Application.UseWaitCursor = _Zajety
        Cursor.Current = IIf(_Zajety, Cursors.WaitCursor, Cursors.Default)
    End Sub

    ''' <summary>
    ''' Gives every open form of the library the standard background colour.
    ''' </summary>
    Public Sub FormKolory()
        For Each _Forma As Form In Application.OpenForms
            If TypeOf _Forma Is Form_Pusta Then _Forma.BackColor = Color.AliceBlue
        Next
    End Sub

    ''' <summary>
    ''' Shows the last error (Err) in the message window.
    ''' </summary>
    Public Sub JK_Komunikat_Blad()
        Module_Komunikat.JK_Komunikat(JK_Funkcje_Graficzne._Tlo.Czerwone, JK_Funkcje_Graficzne._Ikona.Blad, "", "Błąd: " & Err.Description, "OK", JK_Funkcje_Graficzne._Button_Ikona.OK, "", JK_Funkcje_Graficzne._Button_Ikona.Brak)
    End Sub

    Public Sub _Bledy_Obsluga_Komunikatow_Catch(ByVal _Opis As String, ByVal ex As Exception, ByVal _Tlo As JK_Funkcje_Graficzne._Tlo, ByVal _Ikona As JK_Funkcje_Graficzne._Ikona)
        Module_Form_Status.Form_Status_Dodaj_Opis("#C" & _Opis & ex.Message)
        Module_Komunikat.JK_Komunikat(_Tlo, _Ikona, "", _Opis & ex.Message, "OK", JK_Funkcje_Graficzne._Button_Ikona.OK, "", JK_Funkcje_Graficzne._Button_Ikona.Brak)
    End Sub

End Module
