' Stand-in for the library's graphics helpers: the enums the program names and JK_Polacz_Image.

Public Module JK_Funkcje_Graficzne

    ''' <summary>
    ''' Background of the message window.
    ''' </summary>
    Public Enum _Tlo
        Czerwone = 1
        Pytanie = 6
    End Enum

    Public Enum _Ikona
        Blad = 1
        Pytanie = 16
    End Enum

    Public Enum _Button_Ikona
        Brak = 0
        OK = 1
        Tak = 11
        [Stop] = 12
    End Enum

    Public Structure JK_Img_Struc
        ''' <summary>
        ''' Side of a square picture in pixels.
        ''' </summary>
        Public Enum Size
            _32 = 32
        End Enum
    End Structure

    ''' <summary>
    ''' A square picture of side _Rozmiar with _Img1 drawn at (x1, y1, w1, h1) and _Img2 over it at
    ''' (x2, y2, w2, h2).
    ''' </summary>
    Public Function JK_Polacz_Image(ByVal _Img1 As Image, ByVal x1 As Integer, ByVal y1 As Integer, ByVal w1 As Integer, ByVal h1 As Integer,
                                    ByVal _Img2 As Image, ByVal x2 As Integer, ByVal y2 As Integer, ByVal w2 As Integer, ByVal h2 As Integer,
                                    ByVal _Rozmiar As JK_Img_Struc.Size) As Image
        Dim _Wynik As New Bitmap(CInt(_Rozmiar), CInt(_Rozmiar))
        Using _Grafika As Graphics = Graphics.FromImage(_Wynik)
            _Grafika.DrawImage(_Img1, x1, y1, w1, h1)
            _Grafika.DrawImage(_Img2, x2, y2, w2, h2)
        End Using
        Return _Wynik
    End Function

End Module
