' Periodically downloads order item images from a MySQL database into a local folder, driven by a
' timer and a BackgroundWorker. The constructor reads the interval and the on/off switch from the
' registry, wires three menu items to immediate download, stop and start, and adds a status label
' to the status strip. A tick or the "download now" item starts the worker when it is idle. DoWork
' switches the timer off, reads the newest orders and their items' image meta values, and passes
' each image address to getImgFrmUrl. RunWorkerCompleted switches the timer back on and shows the
' outcome on the label.
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Configuration
Imports System.IO
Imports JK_Bibliotekax_4.Module_JK_Funkcje
Imports JK_Bibliotekax_4.Module_JK_Excel
Imports JK_Bibliotekax_4.Module_JK_TabeleAccess
Imports JK_Bibliotekax_4.Module_JK_SQLSerwer
Imports JK_Bibliotekax_4.Module_JK_XML
Imports JK_Bibliotekax_4.Module_JK_TabeleMySQL
Imports JK_Bibliotekax_4.Module_JK_Licencja
Imports JK_Bibliotekax_4.JK_Rejestry
Imports System.ComponentModel

Public Class JK_Get_Foto_from_mySQL_http
    ''' <summary>
    ''' The timer's Tick starts a download pass. DoWork switches it off and RunWorkerCompleted
    ''' switches it back on, so it stays off while a pass runs.
    ''' </summary>
    Private WithEvents pTimer As Timer
    Private WithEvents Pobieranie_Foto_BackgroundWorker As BackgroundWorker
    Dim p_Status_Bar_Item As ToolStripStatusLabel
    ''' <summary>
    ''' Row limit used by both queries: the number of newest orders read, and the number of newest
    ''' items read per order. It stays 100 in demo mode and otherwise takes the constructor
    ''' argument.
    ''' </summary>
    Dim p_Last_n_Foto_from_mySQL As Integer
    ''' <summary>
    ''' Returns the timer's Enabled state, so it also reads False while a pass is running, because
    ''' DoWork disables the timer.
    ''' </summary>
    Function Czy_Pobieranie_Aktywne() As Boolean
        Return pTimer.Enabled
    End Function
    ''' <summary>
    ''' In demo mode the constructor returns after setting the defaults. The timer then stays off,
    ''' no menu handlers are wired and no status label is created.
    ''' </summary>
    Sub New(ByRef TSMI_Zdjecia As ToolStripMenuItem, ByRef TSMI_Zdjecia_PobierzTeraz As ToolStripMenuItem, _
        ByRef TSMI_Zdjecia_ZatrzymajPobieranie As ToolStripMenuItem, ByRef TSMI_Zdjecia_UruchomPobieranie As ToolStripMenuItem, ByRef _Status_Bar As StatusStrip, ByRef _Last_n_Foto_from_mySQL As Integer)

        pTimer = New Timer
        pTimer.Enabled = False
        Pobieranie_Foto_BackgroundWorker = New System.ComponentModel.BackgroundWorker()
        Pobieranie_Foto_BackgroundWorker.WorkerSupportsCancellation = True

        p_Last_n_Foto_from_mySQL = 100
        If _Czy_Wersja_Demo = True Then
            Exit Sub
        End If

        ' The registry value is in minutes, and the timer needs milliseconds. For example, "5"
        ' gives 5 * 1000 * 60 = 300000.
        pTimer.Interval = CType(Rejestr_Odczytaj("Co ile minut importować nowe zdjęcia", False).ToString.Trim, Integer) * 1000 * 60

        ' Periodic import is on for this workstation only when the trimmed value, upper-cased,
        ' equals TAK.
        pTimer.Enabled = (Rejestr_Odczytaj("Czy na tym stanowisku importować zdjęcia <Tak/Nie>", False).ToString.Trim).ToUpper = "TAK"
        p_Last_n_Foto_from_mySQL = _Last_n_Foto_from_mySQL

        ' Handlers and the status label are attached only when import is on. Otherwise
        ' p_Status_Bar_Item stays Nothing, and the label updates in the other methods fall into
        ' their Catch blocks.
        If pTimer.Enabled = True Then
            TSMI_Zdjecia.Enabled = pTimer.Enabled
            If TSMI_Zdjecia.Enabled = True Then
                TSMI_Zdjecia.Text = "Zdjęcia"
            Else
                TSMI_Zdjecia.Text = "Zdjęcia - trwa pobieranie, poczekaj..."
            End If
            Try
                AddHandler TSMI_Zdjecia_PobierzTeraz.Click, AddressOf Pobierz_Teraz
                AddHandler TSMI_Zdjecia_ZatrzymajPobieranie.Click, AddressOf Pobieranie_Foto_Stop
                AddHandler TSMI_Zdjecia_UruchomPobieranie.Click, AddressOf Pobieranie_Foto_Start

                p_Status_Bar_Item = New ToolStripStatusLabel
                p_Status_Bar_Item.Text = "Pobieranie zdjęć" & ControlChars.CrLf & "oczekiwanie..."
                p_Status_Bar_Item.TextAlign = ContentAlignment.MiddleCenter
                ' Inserting at index 0 makes the label the first item of the status strip.
                _Status_Bar.Items.Insert(0, p_Status_Bar_Item)
                Application.DoEvents()
            Catch ex As Exception
                JK_Komunikat_Blad()
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Requests cancellation of any running pass and pumps messages until the worker is idle, so
    ''' its posted completion can run on the UI thread. Only then does it start a fresh pass.
    ''' </summary>
    Sub Pobierz_Teraz()
        While Pobieranie_Foto_BackgroundWorker.IsBusy
            Pobieranie_Foto_BackgroundWorker.CancelAsync()
            Application.DoEvents()
        End While
        Try
            p_Status_Bar_Item.ForeColor = Color.Green
            p_Status_Bar_Item.Text = "Pobieranie zdjęć" & ControlChars.CrLf & "pobieram..."
            Application.DoEvents()
        Catch ex As Exception
            JK_Komunikat_Blad()
        End Try
        ' This is checked again because a timer tick handled during DoEvents can start the worker
        ' first.
        If Not Pobieranie_Foto_BackgroundWorker.IsBusy Then
            Pobieranie_Foto_BackgroundWorker.RunWorkerAsync()
        End If
    End Sub
    ''' <summary>
    ''' Only re-enables the timer, so the first download happens one full interval later.
    ''' </summary>
    Sub Pobieranie_Foto_Start()
        pTimer.Enabled = True
        Try
            p_Status_Bar_Item.ForeColor = Color.Black
            p_Status_Bar_Item.Text = "Pobieranie zdjęć" & ControlChars.CrLf & "oczekiwanie..."
            Application.DoEvents()
        Catch ex As Exception
            JK_Komunikat_Blad()
        End Try
    End Sub
    Sub Pobieranie_Foto_Stop()
        ' The timer is switched off first so that no tick starts a new pass while the loop waits
        ' for the running one to end.
        pTimer.Enabled = False
        While Pobieranie_Foto_BackgroundWorker.IsBusy
            Pobieranie_Foto_BackgroundWorker.CancelAsync()
            Application.DoEvents()
        End While
        ' Disabled again because RunWorkerCompleted of the cancelled pass, processed during
        ' DoEvents, turns the timer back on.
        pTimer.Enabled = False
        Try
            p_Status_Bar_Item.ForeColor = Color.Red
            p_Status_Bar_Item.Text = "Pobieranie zdjęć" & ControlChars.CrLf & "wyłączone."
            Application.DoEvents()
        Catch ex As Exception
            JK_Komunikat_Blad()
        End Try
    End Sub
    ''' <summary>
    ''' A tick that arrives while a pass is still running is ignored.
    ''' </summary>
    Private Sub pTimera(ByVal sender As Object, ByVal e As EventArgs) Handles pTimer.Tick
        If Not Pobieranie_Foto_BackgroundWorker.IsBusy Then
            Try
                p_Status_Bar_Item.ForeColor = Color.Green
                p_Status_Bar_Item.Text = "Pobieranie zdjęć" & ControlChars.CrLf & "pobieram..."
                Application.DoEvents()
            Catch ex As Exception
                JK_Komunikat_Blad()
            End Try
            Pobieranie_Foto_BackgroundWorker.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Re-enables the timer after every pass, whether it finished, was cancelled or failed. If
    ''' DoWork threw, the label turns red and shows the exception message.
    ''' </summary>
    Private Sub Pobieranie_Foto_BackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles Pobieranie_Foto_BackgroundWorker.RunWorkerCompleted
        pTimer.Enabled = True
        Try
            p_Status_Bar_Item.ForeColor = Color.Black
            p_Status_Bar_Item.Text = "Pobieranie zdjęć" & ControlChars.CrLf & "oczekiwanie..."
            If Not IsNothing(e.Error) Then p_Status_Bar_Item.ForeColor = Color.Red : p_Status_Bar_Item.Text = "Pobieranie zdjęć" & ControlChars.CrLf & e.Error.Message
            Application.DoEvents()
        Catch ex As Exception
            JK_Komunikat_Blad()
        End Try
    End Sub
    ''' <summary>
    ''' Runs on a worker thread. Cancellation is checked only before each order, so a cancel waits
    ''' until the current order's downloads have all been started. The downloads themselves are
    ''' asynchronous, so the pass can end before its files are written.
    ''' </summary>
    Private Sub Pobieranie_Foto_BackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Pobieranie_Foto_BackgroundWorker.DoWork
        'J E Ż E L I   T O    S T A N O W I S K O   I M P O R T U J E   Z D J E C I A
        pTimer.Enabled = False
        ' Each order's images go into a subfolder of this path, named after the order id.
        Dim xFoto_Path As String = JK_LastChar(Rejestr_Odczytaj("Ścieżka do folderu zdjęć", False).ToString.Trim, "\")
        Dim xSELECT As String
        Dim xFROM As String
        Dim xWHERE As String

        Dim _MySQL As String = Rejestr_Odczytaj("Zdjęcia Host", False).ToString.Trim
        Dim _MySQL_Login As String = Rejestr_Odczytaj("Zdjęcia Login", False).ToString.Trim
        Dim _MySQL_Haslo As String = Rejestr_Odczytaj("Zdjęcia Hasło", False).ToString.Trim
        Dim _MySQL_Baza As String = Rejestr_Odczytaj("Zdjęcia Baza", False).ToString.Trim

        ' Connection details are read from the registry again on every pass, before any query
        ' runs, so registry changes take effect on the next pass.
        Dane_dostepowe_MySQL = New String() {_MySQL, _MySQL_Login, _MySQL_Haslo, _MySQL_Baza}
        ' Newest order ids first, at most p_Last_n_Foto_from_mySQL rows.
        Dim xDATA_TABLE As System.Data.DataTable = Tabela_Select_MySQL("order_id", "wp_woocommerce_order_items", "", "order_id desc limit " & p_Last_n_Foto_from_mySQL)
        If Not IsNothing(xDATA_TABLE) Then
            For Each xRECORD As DataRow In xDATA_TABLE.Rows
                If Pobieranie_Foto_BackgroundWorker.CancellationPending Then e.Cancel = True : Exit Sub
                Dim _order_id As String = xRECORD("order_id")
                'Metaboxes
                xSELECT = ""
                xSELECT &= "  order_item_id, "
                ' Each column is a correlated subquery on the item meta table for this item and
                ' one key. A key the item lacks yields Null, which the IsDBNull checks below rely
                ' on. The SKU is found through the product id in the post meta table.
                xSELECT &= " (SELECT meta_value FROM wp_woocommerce_order_itemmeta WHERE wp_woocommerce_order_itemmeta.order_item_id = wp_woocommerce_order_items.order_item_id AND meta_key = '_product_id') AS product_id, "
                xSELECT &= " (SELECT meta_value FROM wp_postmeta WHERE post_id = (SELECT meta_value FROM wp_woocommerce_order_itemmeta WHERE wp_woocommerce_order_itemmeta.order_item_id = wp_woocommerce_order_items.order_item_id AND meta_key = '_product_id') AND meta_key = '_sku') AS sku, "
                xSELECT &= " (SELECT meta_value FROM wp_woocommerce_order_itemmeta WHERE wp_woocommerce_order_itemmeta.order_item_id = wp_woocommerce_order_items.order_item_id AND meta_key = 'product_image_front') AS product_image_front, "
                xSELECT &= " (SELECT meta_value FROM wp_woocommerce_order_itemmeta WHERE wp_woocommerce_order_itemmeta.order_item_id = wp_woocommerce_order_items.order_item_id AND meta_key = 'product_image_back') AS product_image_back, "
                xSELECT &= " (SELECT meta_value FROM wp_woocommerce_order_itemmeta WHERE wp_woocommerce_order_itemmeta.order_item_id = wp_woocommerce_order_items.order_item_id AND meta_key = 'addition_image_front') AS addition_image_front, "
                xSELECT &= " (SELECT meta_value FROM wp_woocommerce_order_itemmeta WHERE wp_woocommerce_order_itemmeta.order_item_id = wp_woocommerce_order_items.order_item_id AND meta_key = 'addition_image_back') AS addition_image_back "

                xFROM = "wp_woocommerce_order_items "

                xWHERE = ""
                ' Keeps only items of the current order that have at least one of the four image
                ' keys. The order id is appended unquoted, exactly as read from the first query.
                xWHERE &= " (SELECT count(meta_id) FROM wp_woocommerce_order_itemmeta WHERE wp_woocommerce_order_itemmeta.order_item_id = wp_woocommerce_order_items.order_item_id "
                xWHERE &= " AND (meta_key IN ('product_image_front', 'product_image_back', 'addition_image_front', 'addition_image_back'))) > 0 " & " AND order_id = " & _order_id
                Dim xDATA_TABLE_2 As DataTable = Tabela_Select_MySQL(xSELECT, xFROM, xWHERE, "order_item_id desc limit " & p_Last_n_Foto_from_mySQL)
                If Not IsNothing(xDATA_TABLE_2) Then
                    For Each xRECORD_2 As DataRow In xDATA_TABLE_2.Rows
                        If Not IsDBNull(xRECORD_2("product_image_front")) Then
                            ' The file name joins the item id, the SKU and a side tag. Item 57
                            ' with SKU K1 gives 57^K1#pf.jpg in the order's folder, and the back,
                            ' addition front and addition back images use #pb, #ab and #af.
                            getImgFrmUrl(return_path(xRECORD_2("product_image_front")), (xRECORD_2("order_item_id") & "^" & xRECORD_2("sku") & "#pf" & ".jpg"), xFoto_Path & _order_id)
                        End If
                        If Not IsDBNull(xRECORD_2("product_image_back")) Then
                            getImgFrmUrl(return_path(xRECORD_2("product_image_back")), (xRECORD_2("order_item_id") & "^" & xRECORD_2("sku") & "#pb" & ".jpg"), xFoto_Path & _order_id)
                        End If
                        If Not IsDBNull(xRECORD_2("addition_image_front")) Then
                            getImgFrmUrl(return_path(xRECORD_2("addition_image_front")), (xRECORD_2("order_item_id") & "^" & xRECORD_2("sku") & "#af" & ".jpg"), xFoto_Path & _order_id)
                        End If
                        If Not IsDBNull(xRECORD_2("addition_image_back")) Then
                            getImgFrmUrl(return_path(xRECORD_2("addition_image_back")), (xRECORD_2("order_item_id") & "^" & xRECORD_2("sku") & "#ab" & ".jpg"), xFoto_Path & _order_id)
                        End If
                    Next
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' A meta value that contains an HTML src attribute is reduced to the text between src=" and
    ''' the next quote, so &lt;img src="a/b.jpg"&gt; becomes a/b.jpg. Any other value is returned
    ''' unchanged.
    ''' </summary>
    Private Function return_path(_meta_value As String) As String
        If InStr(_meta_value, "src=""") > 0 Then
            _meta_value = Mid(_meta_value, InStr(_meta_value, "src=""") + "src=""".Length)
            _meta_value = Mid(_meta_value, 1, InStr(_meta_value, """") - 1)
        End If
        Return _meta_value
    End Function
    ''' <summary>
    ''' Creates the target folder if needed and starts an asynchronous download of the URL to folder
    ''' plus name. It returns that local path whether or not the download started. Exceptions raised
    ''' here are reported by JK_Komunikat_Blad. A failed download shows up only in
    ''' DownloadFileCompleted, which just disposes the client.
    ''' </summary>
    Private Function getImgFrmUrl(url As String, _Nazwa As String, _Path As String) As String
        Try
            Dim file As String = System.IO.Path.GetExtension(url)
            If (Not System.IO.Directory.Exists(_Path)) Then
                System.IO.Directory.CreateDirectory(_Path)
            End If
            Dim _Folder_Pelny As String = System.IO.Path.GetFullPath(JK_LastChar(_Path, "\"))
            If Not _Folder_Pelny.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString) Then
                _Folder_Pelny &= System.IO.Path.DirectorySeparatorChar
            End If
            Dim _Plik_Pelny As String = System.IO.Path.GetFullPath(JK_LastChar(_Path, "\") & _Nazwa)
            ' Both paths are resolved to full form. A name that resolves outside the folder, for
            ' example through ".." in the SKU, is not downloaded, and only its would-be path is
            ' returned.
            If Not _Plik_Pelny.StartsWith(_Folder_Pelny, StringComparison.OrdinalIgnoreCase) Then
                Return JK_LastChar(_Path, "\") & _Nazwa
            End If
            Dim _webClient As System.Net.WebClient = New System.Net.WebClient()
            ' The WebClient is disposed when its download completes rather than here, because the
            ' download is still running when this method returns.
            AddHandler _webClient.DownloadFileCompleted, Sub() _webClient.Dispose()
            ' ServicePointManager is process-wide, so this TLS 1.2 setting applies to every later
            ' connection in the application.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
            _webClient.DownloadFileAsync(New Uri(url), (JK_LastChar(_Path, "\") & _Nazwa).ToString)
        Catch ex As Exception
            JK_Komunikat_Blad()
        End Try
        Return JK_LastChar(_Path, "\") & _Nazwa
    End Function

End Class
