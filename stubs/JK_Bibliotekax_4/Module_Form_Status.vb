' Stand-in for the library's status window: a log of the program's steps. A line may start with a
' colour mark: #C red (an error), #O orange (a warning), #N blue, #S grey, #Z green.

Public Module Module_Form_Status

    Public Form_Status_Formatka As Form
    Private Form_Status_Lista As ListBox
    Public Form_Status_Bledow As Integer = 0
    Public Form_Status_Ostrzezen As Integer = 0
    Public Form_Status_Status_Blad As Boolean = False

    ''' <summary>
    ''' Adds a line to the status window, opening the window when it is not shown.
    ''' </summary>
    Public Sub Form_Status_Dodaj_Opis(ByVal _Opis As String)
        If IsNothing(Form_Status_Formatka) OrElse Form_Status_Formatka.IsDisposed Then
            Form_Status_Formatka = New Form With {.Text = "Status", .Name = "Form_Status", .Size = New Size(600, 300), .ShowInTaskbar = False}
            Form_Status_Lista = New ListBox With {.Dock = DockStyle.Fill, .HorizontalScrollbar = True}
            Form_Status_Formatka.Controls.Add(Form_Status_Lista)
        End If
        Select Case Left(_Opis, 2)
            Case "#C"
                Form_Status_Bledow += 1
                Form_Status_Status_Blad = True
            Case "#O"
                Form_Status_Ostrzezen += 1
        End Select
        If {"#C", "#O", "#N", "#S", "#Z"}.Contains(Left(_Opis, 2)) Then _Opis = Mid(_Opis, 3)
        Form_Status_Lista.Items.Add(Format(Now, "HH:mm:ss") & "  " & _Opis)
        Form_Status_Lista.TopIndex = Form_Status_Lista.Items.Count - 1
        If Not Form_Status_Formatka.Visible Then Form_Status_Formatka.Show()
    End Sub

    ''' <summary>
    ''' Timing and trace lines: they go to the debug output, not to the window.
    ''' </summary>
    Public Sub Form_Status_Dodaj_Opis_Debug(ByVal _Opis As String, Optional ByVal _Pokaz As Boolean = False, Optional ByVal _Plik As String = "", Optional ByVal _Zapisz As Boolean = False)
        Debug.WriteLine(_Opis)
    End Sub

End Module
