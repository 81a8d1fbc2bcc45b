Imports System.Reflection
Imports System.Threading
Imports Npgsql
Imports Program = JK_DRADETRO_Kompletacja

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: a fresh database (setup.sql + dane.sql) and settings file, and one UI thread that
''' every test runs its window work on, as the program has.
''' </summary>
Public Module Pomoc

    Public ReadOnly Serwer As String = If(Environment.GetEnvironmentVariable("JK_SQL_SERWER"), "Host=localhost;Port=54329;Username=postgres")
    Public ReadOnly Folder As String = IO.Path.GetDirectoryName(GetType(Pomoc).Assembly.Location)
    Public ReadOnly Rejestr As String = IO.Path.Combine(IO.Path.GetTempPath, "jk_testy_rejestr.xml")
    Private _Uruchomione As Boolean
    Private _Watek As Thread
    Private _Okno As Control

    Private Sub Start()
        If _Uruchomione Then Exit Sub
        _Uruchomione = True
        Using _Polaczenie As New NpgsqlConnection(Serwer & ";Database=postgres")
            _Polaczenie.Open()
            Call New NpgsqlCommand("DROP DATABASE IF EXISTS jk_testy WITH (FORCE); CREATE DATABASE jk_testy", _Polaczenie).ExecuteNonQuery()
        End Using
        Environment.SetEnvironmentVariable("JK_SQL", Serwer & ";Database=jk_testy")
        Sql(IO.File.ReadAllText(IO.Path.Combine(Folder, "setup.sql")))
        Sql(IO.File.ReadAllText(IO.Path.Combine(Folder, "dane.sql")))
        Environment.SetEnvironmentVariable("JK_REJESTR", Rejestr)
        Ustawienia_Od_Nowa()
        Dim _Gotowe As New ManualResetEvent(False)
        _Watek = New Thread(Sub()
                                _Okno = New Control
                                _Okno.CreateControl()
                                Dim _Uchwyt As IntPtr = _Okno.Handle
                                _Gotowe.Set()
                                Application.Run()
                            End Sub) With {.IsBackground = True}
        _Watek.SetApartmentState(ApartmentState.STA)
        _Watek.Start()
        _Gotowe.WaitOne()
    End Sub

    ''' <summary>
    ''' Runs _Akcja on the UI thread; what it throws is thrown here.
    ''' </summary>
    Public Sub UI(ByVal _Akcja As Action)
        Start()
        Dim _Blad As Exception = Nothing
        _Okno.Invoke(Sub()
                         Try
                             _Akcja()
                         Catch ex As Exception
                             _Blad = ex
                         End Try
                     End Sub)
        If Not IsNothing(_Blad) Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(_Blad).Throw()
    End Sub

    Public Sub Ustawienia_Od_Nowa()
        IO.File.Copy(IO.Path.Combine(Folder, "JK_Rejestr.xml"), Rejestr, True)
    End Sub

    Public Sub Sql(ByVal _Polecenie As String, ParamArray _Parametry() As Object)
        Wartosc(_Polecenie, _Parametry)
    End Sub

    Public Function Wartosc(ByVal _Zapytanie As String, ParamArray _Parametry() As Object) As Object
        Start()
        Using _Polaczenie As New NpgsqlConnection(Environment.GetEnvironmentVariable("JK_SQL") & ";Pooling=false")
            _Polaczenie.Open()
            Dim _Komenda As New NpgsqlCommand(_Zapytanie, _Polaczenie)
            For i As Integer = 0 To _Parametry.Length - 1
                _Komenda.Parameters.AddWithValue("p" & i, _Parametry(i))
            Next
            Return _Komenda.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' The main window as the program shows it (the default instance), opened anew. Call on the UI thread.
    ''' </summary>
    Public Function Otworz() As Program.Form1
        Zamknij()
        Program.My.MyProject.Forms.Form1.Show()
        Dim _Do As Date = Now.AddSeconds(60)
        Do While Program.My.MyProject.Forms.Form1.TSL_Status.Text <> "koniec wypełniania danych."
            If Now > _Do Then Throw New TimeoutException("Form1 nie wypełnił drzewa")
            Application.DoEvents()
        Loop
        Return Program.My.MyProject.Forms.Form1
    End Function

    Public Sub Zamknij()
        If Program.My.MyProject.Forms.m_Form1 IsNot Nothing Then Program.My.MyProject.Forms.Form1.Close()
        Program.My.MyProject.Forms.Form1 = Nothing
    End Sub

    Public Function Drzewo() As Program.JK_Formant_DGV_TreeView
        Return Program.My.MyProject.Forms.Form1.JK_Formant_DGV_TreeView1
    End Function

    ''' <summary>
    ''' The grid row whose tree text contains _Tekst.
    ''' </summary>
    Public Function Wiersz(ByVal _Tekst As String) As DataGridViewRow
        Return Drzewo().DGV.Rows.Cast(Of DataGridViewRow).First(Function(w) (w.Cells("Column_TreeView").Value & "").Contains(_Tekst))
    End Function

    Public Function Wiersz(ByVal _Wezel As TreeNode) As DataGridViewRow
        Return Drzewo().DGV.Rows.Cast(Of DataGridViewRow).First(Function(w) w.Cells("Column_TreeView_Key_CRC").Value.ToString = _Wezel.Name)
    End Function

    Public Function Wezel(ByVal _Tekst As String) As TreeNode
        Return Drzewo().TV.Nodes.Find(Wiersz(_Tekst).Cells("Column_TreeView_Key_CRC").Value.ToString, True)(0)
    End Function

    ''' <summary>
    ''' Raises a control's event the way the window system does, through its protected On... method.
    ''' </summary>
    Public Sub Zdarzenie(ByVal _Obiekt As Object, ByVal _Metoda As String, ByVal _Argument As EventArgs)
        _Obiekt.GetType.GetMethod(_Metoda, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {_Argument.GetType}, Nothing).Invoke(_Obiekt, {_Argument})
    End Sub

    ''' <summary>
    ''' A left click (button down, click, up) in a shown grid cell, _X and _Y pixels into it; by default in its middle.
    ''' </summary>
    Public Sub Klik(ByVal _DGV As DataGridView, ByVal _Kolumna As Integer, ByVal _Wiersz As Integer, Optional ByVal _X As Integer = -1, Optional ByVal _Y As Integer = -1)
        Dim _Komorka As Rectangle = _DGV.GetCellDisplayRectangle(_Kolumna, _Wiersz, False)
        Dim _Mysz As New MouseEventArgs(MouseButtons.Left, 1, _Komorka.X + If(_X < 0, _Komorka.Width \ 2, _X), _Komorka.Y + If(_Y < 0, _Komorka.Height \ 2, _Y), 0)
        For Each _Metoda In {"OnMouseDown", "OnMouseClick", "OnMouseUp"}
            Zdarzenie(_DGV, _Metoda, _Mysz)
        Next
    End Sub

    ''' <summary>
    ''' A left click in the tree cell of the node's row, _X pixels from its left edge.
    ''' </summary>
    Public Sub Klik(ByVal _Wezel As TreeNode, ByVal _X As Integer)
        Klik(Drzewo().DGV, 0, Wiersz(_Wezel).Index, _X, Wiersz(_Wezel).Height \ 2)
    End Sub

    Public Sub Enter(ByVal _Pole As TextBox)
        Zdarzenie(_Pole, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>
    ''' When a window of that name or type opens (a modal one too), _Akcja runs on it once.
    ''' </summary>
    Public Sub Gdy_Otwarte(ByVal _Nazwa As String, ByVal _Akcja As Action(Of Form))
        Dim _Zegar As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler _Zegar.Tick, Sub()
                                    For Each _Forma As Form In Application.OpenForms
                                        If _Forma.Visible AndAlso (_Forma.Name = _Nazwa OrElse _Forma.GetType.Name = _Nazwa) Then
                                            _Zegar.Stop()
                                            _Akcja(_Forma)
                                            Exit For
                                        End If
                                    Next
                                End Sub
        _Zegar.Start()
    End Sub

    ''' <summary>
    ''' Presses the message window's button number _Numer when it opens.
    ''' </summary>
    Public Sub Odpowiedz_Komunikat(ByVal _Numer As Integer)
        Gdy_Otwarte("JK_Komunikat", Sub(f) CType(f.Controls.Find("Button" & _Numer, True)(0), Button).PerformClick())
    End Sub

End Module
