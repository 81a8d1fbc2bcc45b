' Stand-in for the library's settings store ("Rejestr"): one plain XML file, its path from the
' environment variable JK_REJESTR, else JK_Rejestr.xml next to the program. Each entry is
' <Wpis Grupa="..." Nazwa="...">value</Wpis>; an entry without a group has Grupa="".
Imports System.Xml.Linq

Public Module JK_Rejestry

    Private Function Plik() As String
        Dim _Plik As String = Environment.GetEnvironmentVariable("JK_REJESTR")
        If String.IsNullOrEmpty(_Plik) Then _Plik = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "JK_Rejestr.xml")
        Return _Plik
    End Function

    Private Function Wczytaj() As XDocument
        If IO.File.Exists(Plik()) Then Return XDocument.Load(Plik())
        Return New XDocument(New XElement("Rejestr"))
    End Function

    Private Function Wpis(ByVal _Dokument As XDocument, ByVal _Grupa As String, ByVal _Nazwa As String) As XElement
        Return _Dokument.Root.Elements("Wpis").FirstOrDefault(Function(w) CStr(w.Attribute("Grupa")) = _Grupa AndAlso CStr(w.Attribute("Nazwa")) = _Nazwa)
    End Function

    Private Function Odczytaj(ByVal _Grupa As String, ByVal _Nazwa As String, ByVal _Domyslna As Object, ByVal _Dopisz As Boolean) As Object
        Dim _Wpis As XElement = Wpis(Wczytaj(), _Grupa, _Nazwa)
        If Not IsNothing(_Wpis) Then Return _Wpis.Value
        If _Dopisz Then Zapisz(_Grupa, _Nazwa, _Domyslna & "")
        Return _Domyslna
    End Function

    Private Sub Zapisz(ByVal _Grupa As String, ByVal _Nazwa As String, ByVal _Wartosc As String)
        Dim _Dokument As XDocument = Wczytaj()
        Dim _Wpis As XElement = Wpis(_Dokument, _Grupa, _Nazwa)
        If IsNothing(_Wpis) Then
            _Wpis = New XElement("Wpis", New XAttribute("Grupa", _Grupa), New XAttribute("Nazwa", _Nazwa))
            _Dokument.Root.Add(_Wpis)
        End If
        _Wpis.Value = _Wartosc
        _Dokument.Save(Plik())
    End Sub

    ''' <summary>
    ''' The stored value, or _Domyslna when the setting is missing.
    ''' </summary>
    Public Function Rejestr_Odczytaj(ByVal _Nazwa As String, ByVal _Domyslna As Object) As Object
        Return Odczytaj("", _Nazwa, _Domyslna, False)
    End Function

    ''' <summary>
    ''' The stored value; a missing setting is written with _Domyslna first.
    ''' </summary>
    Public Function Rejestr_Odczytaj_DopiszJakNieMa(ByVal _Nazwa As String, ByVal _Domyslna As Object) As Object
        Return Odczytaj("", _Nazwa, _Domyslna, True)
    End Function

    Public Function Rejestr_OdczytajPath_DopiszJakNieMa(ByVal _Grupa As String, ByVal _Nazwa As String, ByVal _Domyslna As Object) As Object
        Return Odczytaj(_Grupa, _Nazwa, _Domyslna, True)
    End Function

    Public Sub Rejestr_Zapisz(ByVal _Nazwa As String, ByVal _Wartosc As Object, Optional ByVal _Pokaz_Blad As Boolean = False)
        Zapisz("", _Nazwa, _Wartosc & "")
    End Sub

    Public Sub Rejestr_ZapiszPath(ByVal _Grupa As String, ByVal _Nazwa As String, ByVal _Wartosc As Object, Optional ByVal _Pokaz_Blad As Boolean = False)
        Zapisz(_Grupa, _Nazwa, _Wartosc & "")
    End Sub

End Module
