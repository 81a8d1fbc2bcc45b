' Stand-in for the library's CRC-32 keys.

Public Module JK_CRC32_Module

    Public Enum _Encoding_Enum
        UTF8 = 0
        Unicode_UCS_2_Little_Endian = 1
    End Enum

    Private ReadOnly Tablica As UInteger() = Enumerable.Range(0, 256).Select(
        Function(n)
            Dim c As UInteger = CUInt(n)
            For k As Integer = 0 To 7
                c = IIf((c And 1UI) <> 0, &HEDB88320UI Xor (c >> 1), c >> 1)
            Next
            Return c
        End Function).ToArray()

    ''' <summary>
    ''' The CRC-32 of the text's bytes in the given encoding, as a signed Integer. A text that already
    ''' is a whole Integer is a key made before, and comes back as that number.
    ''' </summary>
    Public Function JK_CRC32_Oddaj(ByVal _Tekst As String, Optional ByVal _Kodowanie As _Encoding_Enum = _Encoding_Enum.UTF8) As Integer
        Dim _Klucz As Integer
        If Integer.TryParse(_Tekst, Globalization.NumberStyles.AllowLeadingSign, Globalization.CultureInfo.InvariantCulture, _Klucz) Then Return _Klucz
        Dim _Bajty As Byte() = IIf(_Kodowanie = _Encoding_Enum.UTF8, Text.Encoding.UTF8, Text.Encoding.Unicode).GetBytes(_Tekst)
        Dim _CRC As UInteger = &HFFFFFFFFUI
        For Each _Bajt As Byte In _Bajty
            _CRC = Tablica(CInt((_CRC Xor _Bajt) And &HFFUI)) Xor (_CRC >> 8)
        Next
        Return BitConverter.ToInt32(BitConverter.GetBytes(_CRC Xor &HFFFFFFFFUI), 0)
    End Function

End Module
