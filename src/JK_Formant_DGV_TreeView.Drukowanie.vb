' Prints from this user control's tree view. A menu handler turns the checked nodes, the selected
' node or a typed document number into a selection formula and opens a report, or sends the
' checked rows to a label printer. Drukuj_Opcje takes the report file and the starting formula
' from the sender's Drukuj_Tag and adds a "Typ" parameter to that tag for each tree level it
' filters on. Drukuj_Etykiety fills an RTF template for each checked row, writes it to the
' temporary folder and prints it with write.exe started through cmd.
Imports JK_Bibliotekax_4
Imports ADODB
Imports System.Windows.Forms.ToolTip

Partial Public Class JK_Formant_DGV_TreeView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Handles a print menu item. The sender is used late-bound: its Tag must be a Drukuj_Tag, and
    ''' its Text picks between the two label modes and report printing.
    ''' </summary>
    Private Sub Drukuj_Opcje(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Tag As Drukuj_Tag = CType(sender.tag, Drukuj_Tag)


        ' The tag's parameters are cleared first, so the branches below start from an empty list
        ' before they add their Typ values.
        Tag.ClearParam()

        Dim Where As String

        Where = Tag.SelectionFormula

        Dim TreeViewCheckedRows As TreeView_CheckedRows_Class
        Dim frm As New Form
        Dim ZamowieniaList As New ArrayList
        TreeViewCheckedRows = TreeView_Oddaj_CheckedRows()
        ' Checked rows take precedence over the selected node. A selected node is used only when
        ' nothing is checked.
        If TreeViewCheckedRows.Lenght > 0 Then
            If sender.text = "Etykieta (ilość x 1)" Then
                Drukuj_Etykiety(Tag.File_RPT.ToUpper, TreeViewCheckedRows, True)
            ElseIf sender.text = "Etykieta (ilość wymagana)" Then
                Drukuj_Etykiety(Tag.File_RPT.ToUpper, TreeViewCheckedRows, False)
            Else
                ' The file name is compared case-insensitively, because both sides are
                ' upper-cased.
                If Tag.File_RPT.ToUpper = "ZapotrzebowanieRO1.RPT".ToUpper Then
                    Wypelnij_Wydr_Zaznaczone(ZamowieniaList, TreeViewCheckedRows)

                    Dim Zamowienia As String = ""
                    For Each Zamowienie As String In ZamowieniaList
                        Zamowienia = Zamowienia & """" & Zamowienie & ""","
                    Next
                    ' A final "ZZZZZZ" entry closes the list after the last comma, and keeps it
                    ' non-empty when no session is found. For example, sessions A and B give
                    ' ["A","B","ZZZZZZ"], and no sessions give ["ZZZZZZ"].
                    Zamowienia = Zamowienia & """ZZZZZZ"""

                    Where = "{JK_DRADETRO_Kompletacja_Wydr.JK_DRADETRO_Kompletacja_Wydr_Sesja} in [" & Zamowienia & "]"
                    JK_LastCharf()
                Else
                    '********************************************************************************

                    Where = ""
                    ' There are three passes over the same checked rows, so the clauses come out
                    ' grouped by level: documents first, then positions, then goods. Checking
                    ' document 15 and its position 7 gives " ( {TraNag.TrN_TrNID}=15 ) or  (
                    ' {TraNag.TrN_TrNID}=15 and {TraElem.TrE_TrEID}=7 ) or   1=0 ".
                    For NumerWiersza As Integer = 0 To 2
                        For Each TreeViewCheckedRows_Pozycje As TreeView_CheckedRows_Class.TreeView_CheckedRow In TreeViewCheckedRows.TreeView_CheckedRows
                            Dim Tag_TreeViewMain As NodeTag = CType(TreeViewCheckedRows_Pozycje.CurrentNode.Tag, NodeTag)
                            Dim CurrentNode As TreeNode = TreeViewCheckedRows_Pozycje.CurrentNode

                            If NumerWiersza = 0 Then
                                If CurrentNode.Level = 0 Then
                                    Where = Where & " ( {TraNag.TrN_TrNID}=" & Tag_TreeViewMain._Top_TrnID & " ) or "
                                    Tag.AddNewParam("Typ", "Dokument")
                                End If
                            ElseIf NumerWiersza = 1 Then
                                If CurrentNode.Level = 1 Then
                                    Where = Where & " ( {TraNag.TrN_TrNID}=" & Tag_TreeViewMain._Top_TrnID & " and {TraElem.TrE_TrEID}=" & Tag_TreeViewMain._DataRowView("v_TrEID") & " ) or "
                                    Tag.AddNewParam("Typ", "Pozycja")
                                End If
                            Else
                                If CurrentNode.Level > 1 Then
                                    Where = Where & " ( {TraNag.TrN_TrNID}=" & Tag_TreeViewMain._Top_TrnID & " and {Towary.Twr_TwrID}= " & Tag_TreeViewMain._DataRowView("v_TwrId") & " ) or "
                                    Tag.AddNewParam("Typ", "Towar")
                                End If
                            End If
                        Next
                    Next


                    ' Every clause ends in "or". The closing "1=0" completes the last one and adds
                    ' no extra matches.
                    Where = Where & "  1=0 "

                    JK_LastCharf()
                End If

                ' The report file is looked up next to the program executable.
                frm = Drukuj_Raport(JK_LastChar(My.Application.Info.DirectoryPath, "\") & Tag.File_RPT, Where, Tag.Param_Array, False, False)

                ' The tree is refreshed after printing.
                TreeView_DGV_Odswiez()

                ' A failure to focus the report window is ignored.
                Try
                    frm.Focus()
                Catch ex As Exception
                End Try

            End If

        Else
            ' With no checked rows, the selected node decides the filter. A document node filters
            ' by its TrnID, and a position node also filters by its TrEID.
            If Not IsNothing(Current_TreeNode) Then
                Dim Tag_TreeViewMain As NodeTag = CType(Current_TreeNode.Tag, NodeTag)
                If Current_TreeNode.Level = 0 Then
                    Where = "{TraNag.TrN_TrNID}=" & Tag_TreeViewMain._Top_TrnID
                    Tag.AddNewParam("Typ", "Dokument")
                ElseIf Current_TreeNode.Level = 1 Then
                    Where = "{TraNag.TrN_TrNID}=" & Tag_TreeViewMain._Top_TrnID & " and {TraElem.TrE_TrEID}=" & Tag_TreeViewMain._DataRowView("v_TrEID")
                    Tag.AddNewParam("Typ", "Pozycja")
                Else
                    ' For nodes deeper than level 1, the formula from the tag is kept unchanged
                    ' and no Typ parameter is added.
                    JK_LastCharf()
                End If
            Else
                ' The user is asked for a document number only when no node is selected and the
                ' tag supplies no formula. The dialog allows whole numbers from 0 to 999999.
                If Where = "" Then
                    Dim frmx As New JK_Form_Wprowadz_Liczba
                    frmx.NumericUpDown.DecimalPlaces = 0
                    frmx.Label_Grupy.Text = "Podaj TrnID dokumentu:"
                    frmx.NumericUpDown.Minimum = 0
                    frmx.NumericUpDown.Maximum = 999999
                    frmx.ShowDialog(Me)
                    Where = "{TraNag.TrN_TrNID}=" & frmx.NumericUpDown.Value
                End If

                JK_LastCharf()
            End If

            ' The label options need checked rows, so here they print nothing.
            If sender.text <> "Etykieta (ilość x 1)" And sender.text <> "Etykieta (ilość wymagana)" Then
                frm = Drukuj_Raport(JK_LastChar(My.Application.Info.DirectoryPath, "\") & Tag.File_RPT, Where, Tag.Param_Array, False, False)
            End If

            Try
                frm.Focus()
            Catch ex As Exception
            End Try
        End If
        JK_LastCharf()
    End Sub

    ''' <summary>
    ''' Prints one label per checked row. The template at _EtykietaPath has @@...@@ tokens, which
    ''' are filled from the row's node, its child attribute nodes and its data row. When _Ilosc_1 is
    ''' False, as many copies are printed as the row's v_Wymagane value.
    ''' </summary>
    Private Sub Drukuj_Etykiety(ByVal _EtykietaPath As String, ByVal pCheckedRows As TreeView_CheckedRows_Class, ByVal _Ilosc_1 As Boolean)
        ' The printer name comes from the registry setting "Ścieżka do drukarki etykiet". It is
        ' trimmed and passed to write.exe as its printer argument.
        Dim _Write_Path As String = ((JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj("Ścieżka do drukarki etykiet", False)).ToString.Trim)

        Dim TempPath As String = System.IO.Path.GetTempPath

        For Each EtyRow As TreeView_CheckedRows_Class.TreeView_CheckedRow In pCheckedRows.TreeView_CheckedRows
            Dim wynik As String
            ' The template is read again for each row, because the replacements change the text in
            ' place. A relative path is taken from the program's folder.
            Dim R1 As New System.IO.StreamReader(System.IO.Path.Combine(My.Application.Info.DirectoryPath, _EtykietaPath))

            wynik = R1.ReadToEnd

            R1.Close()

            ' A failure while filling the template is shown, and that row gets no label.
            Try
                ' @@crc@@ becomes the node's key. The same key also names the temporary file
                ' below.
                wynik = Replace(wynik, "@@crc@@", "" & CType(EtyRow.CurrentNode.Tag, NodeTag)._Key_CRC & "")

                ' Each child node whose symbol marks it as a document, position or goods attribute
                ' fills its own token. For example, a child with "_AtrPoz" in its symbol and
                ' v_AtrKod "KOLOR" replaces @@atrPoz_KOLOR@@ with its v_AtrWartosc.
                For Each Tag_Node As TreeNode In EtyRow.CurrentNode.Nodes
                    Dim Tag_TreeViewMain As NodeTag = CType(Tag_Node.Tag, NodeTag)
                    If InStr(Tag_TreeViewMain._Symbol, "_AtrDok") > 0 Then wynik = Replace(wynik, "@@atrDok_" & Tag_TreeViewMain._DataRowView.Row("v_AtrKod") & "@@", "" & Tag_TreeViewMain._DataRowView.Row("v_AtrWartosc") & "")
                    If InStr(Tag_TreeViewMain._Symbol, "_AtrPoz") > 0 Then wynik = Replace(wynik, "@@atrPoz_" & Tag_TreeViewMain._DataRowView.Row("v_AtrKod") & "@@", "" & Tag_TreeViewMain._DataRowView.Row("v_AtrWartosc") & "")
                    If InStr(Tag_TreeViewMain._Symbol, "_AtrTwr") > 0 Then wynik = Replace(wynik, "@@atrTwr_" & Tag_TreeViewMain._DataRowView.Row("v_AtrKod") & "@@", "" & Tag_TreeViewMain._DataRowView.Row("v_AtrWartosc") & "")
                Next
                JK_LastCharf()

                wynik = Replace(wynik, "@@dok@@", "" & EtyRow.Top_Node_Text & "")
                ' Each field token is filled only when the data row has the matching column.
                ' Tokens left unfilled are removed by the loop further down.
                If (EtyRow.CurrentDataRowView.Row.Table.Columns.IndexOf("v_Wymagane") > -1) Then
                    wynik = Replace(wynik, "@@ilosc@@", "" & EtyRow.CurrentDataRowView.Row("v_Wymagane") & "")

                End If

                If (EtyRow.CurrentDataRowView.Row.Table.Columns.IndexOf("v_NumerKat") > -1) Then
                    wynik = Replace(wynik, "@@kat@@", "" & EtyRow.CurrentDataRowView.Row("v_NumerKat") & "")
                End If

                If (EtyRow.CurrentDataRowView.Row.Table.Columns.IndexOf("v_TwrKod") > -1) Then
                    wynik = Replace(wynik, "@@k@@", "" & EtyRow.CurrentDataRowView.Row("v_TwrKod") & "")
                End If

                If (EtyRow.CurrentDataRowView.Row.Table.Columns.IndexOf("v_Nazwa") > -1) Then
                    wynik = Replace(wynik, "@@n@@", "" & EtyRow.CurrentDataRowView.Row("v_Nazwa") & "")
                End If

                If (EtyRow.CurrentDataRowView.Row.Table.Columns.IndexOf("v_NrZamowienia") > -1) Then
                    wynik = Replace(wynik, "@@nrZam@@", "" & EtyRow.CurrentDataRowView.Row("v_NrZamowienia") & "")
                End If

                If (EtyRow.CurrentDataRowView.Row.Table.Columns.IndexOf("v_EAN") > -1) Then
                    ' A fixed digit string in the template is replaced by the EAN wrapped in
                    ' asterisks. The separate @@ean@@ token gets the plain EAN.
                    wynik = Replace(wynik, "1234567890128", "*" & EtyRow.CurrentDataRowView.Row("v_EAN") & "*")
                End If

                If (EtyRow.CurrentDataRowView.Row.Table.Columns.IndexOf("v_EAN") > -1) Then
                    wynik = Replace(wynik, "@@ean@@", "" & EtyRow.CurrentDataRowView.Row("v_EAN") & "")
                End If




                ' Removes every leftover @@token@@ together with its markers. For example,
                ' "A@@x@@B" gives Stare "A", Nowe_Srodek "x@@B" and Nowe_Srodek_Sub "B", so the
                ' result is "AB". The search then repeats until no "@@" remains.
                Dim Start As Integer = InStr(wynik, "@@")

                Do While Start > 0
                    Dim Stare As String = Mid(wynik, 1, (Start - 1))
                    Dim Nowe_Srodek As String = Mid(wynik, (Start + 2))

                    Dim Nowe_Srodek_Start As Integer = InStr(Nowe_Srodek, "@@")

                    Dim Nowe_Srodek_Sub As String = Mid(Nowe_Srodek, (Nowe_Srodek_Start + 2))
                    wynik = Stare & Nowe_Srodek_Sub

                    Start = InStr(wynik, "@@")
                Loop
                JK_LastCharf()
            Catch
                JK_LastCharf()
                JK_Komunikat_Blad()
                Continue For
            End Try

            Dim IsOk As Boolean = False

            ' When the temporary file cannot be created or written, the error is shown and
            ' printing stops.
            Do While IsOk = False
                Try
                    Dim fs As System.IO.FileStream
                    ' Each row has its own temporary file, named after its key, so a row never
                    ' overwrites a label that is still being printed.
                    fs = System.IO.File.Create(TempPath & "etykieta" & CType(EtyRow.CurrentNode.Tag, NodeTag)._Key_CRC & ".rtf")

                    ' The label is saved as windows-1252 bytes. Characters outside that code page
                    ' are replaced by the encoder's fallback character.
                    Dim info As Byte() = (System.Text.Encoding.GetEncoding("windows-1252")).GetBytes(wynik)

                    fs.Write(info, 0, info.Length)
                    fs.Close()
                    IsOk = True
                Catch ex As Exception
                    JK_Komunikat_Blad()
                    Exit Sub
                End Try
            Loop

            JK_LastCharf()

            Try
                ' cmd runs write.exe with /pt, which prints the RTF file to the printer named in
                ' _Write_Path. The file path is quoted, so spaces in the temporary folder do not
                ' split the argument.
                Dim Start As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo("cmd", "/c  write.exe /pt """ & TempPath & "etykieta" & CType(EtyRow.CurrentNode.Tag, NodeTag)._Key_CRC & ".rtf" & """ " & _Write_Path)
                ' Output is redirected so that StandardOutput can be read at the end.
                ' UseShellExecute must be False for redirection to work.
                Start.RedirectStandardOutput = True
                Start.UseShellExecute = False
                Start.CreateNoWindow = True
                Dim pp As New System.Diagnostics.Process()
                pp.StartInfo = Start


                ' Rows without a v_Wymagane column always get one copy, whatever the mode.
                If EtyRow.CurrentDataRowView.Row.Table.Columns.IndexOf("v_Wymagane") > -1 Then   ' - 2017-07-19 - Dla Zamawiania Bez wartości wymaganych 
                    If _Ilosc_1 = True Then
                        pp.Start()
                        Try
                            Threading.Thread.Sleep(100)
                        Catch ex As Exception
                        End Try

                    Else

                        ' CInt rounds half to even, so a required quantity of 2.5 prints 2 copies
                        ' and 3.5 prints 4. A quantity of zero or less prints none. The same
                        ' Process object is started once per copy, with a 100 ms pause between
                        ' copies.
                        For i As Integer = 1 To CInt(EtyRow.CurrentDataRowView.Row("v_Wymagane"))
                            pp.Start()
                            Try
                                Threading.Thread.Sleep(100)
                            Catch ex As Exception
                            End Try

                        Next
                    End If


                Else
                    pp.Start()
                    Try
                        Threading.Thread.Sleep(100)
                    Catch ex As Exception
                    End Try


                End If


                ' Reads the started process's output to its end before the next row is handled.
                pp.StandardOutput.ReadToEnd()

            Catch ex As Exception
                ' A failure while printing is ignored, and the loop goes on with the next row.
                JK_LastCharf()
            End Try
            JK_LastCharf()

        Next


    End Sub

End Class
