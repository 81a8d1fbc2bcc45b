' Plain stand-in for the ERP's COM objects (CDNBase, CDNHlmn): documents and their lines held in
' memory for a session. Nothing here talks to the ERP.

Namespace CDNBase

    Public Class Application
    End Class

    ''' <summary>
    ''' A logged-in ERP user; sessions are opened from it.
    ''' </summary>
    Public Class Login
        Public Function CreateSession() As Session
            Return New Session
        End Function
    End Class

    Public Class Session
        Private ReadOnly _Obiekty As New Dictionary(Of String, Object)

        Public Function CreateObject(ByVal _Nazwa As String) As Object
            If Not _Obiekty.ContainsKey(_Nazwa) Then _Obiekty(_Nazwa) = New CDNHlmn.DokumentyHaMag
            Return _Obiekty(_Nazwa)
        End Function

        Public Sub Save()
        End Sub
    End Class

End Namespace

Namespace CDNHlmn

    Public Class DokumentyHaMag
        Private ReadOnly _Dokumenty As New Dictionary(Of String, DokumentHaMag)

        ''' <summary>
        ''' The document the filter names (" Trn_TrnID = 5 "), the same one each time in a session.
        ''' </summary>
        Public Function Item(ByVal _Filtr As String) As DokumentHaMag
            If Not _Dokumenty.ContainsKey(_Filtr.Trim) Then _Dokumenty(_Filtr.Trim) = New DokumentHaMag With {.NumerPelny = _Filtr.Trim}
            Return _Dokumenty(_Filtr.Trim)
        End Function
    End Class

    Public Class DokumentHaMag
        Public Bufor As Integer = 1
        Public NumerPelny As String = ""
        Private ReadOnly _Elementy As New Dictionary(Of String, ElementHaMag)

        Public Function Elementy(ByVal _Filtr As String) As ElementHaMag
            If Not _Elementy.ContainsKey(_Filtr.Trim) Then _Elementy(_Filtr.Trim) = New ElementHaMag
            Return _Elementy(_Filtr.Trim)
        End Function
    End Class

    Public Class ElementHaMag
        Public Ilosc As Double = 0
    End Class

End Namespace
