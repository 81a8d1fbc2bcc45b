''' <summary>
''' The requisition report and the labels, from the print button and its menu.
''' </summary>
Public Class TestyDruk

    <Fact>
    Public Sub Zapotrzebowanie_zapisuje_wiersze_i_otwiera_raport()
        UI(Sub()
               Otworz()
               ' A printout left from before is gone after this one.
               Dim _Uzytkownik As String = JK_DRADETRO_Kompletacja.My.MyProject.User.Name
               Sql("INSERT INTO dbo.JK_DRADETRO_Kompletacja_Wydr (JK_DRADETRO_Kompletacja_Wydr_User, JK_DRADETRO_Kompletacja_Wydr_Sesja) VALUES (@p0, 'stara')", _Uzytkownik)
               ' The order's tick box also ticks its line ("zaznaczaj podrzędne").
               Dim _RO4 As TreeNode = Wezel("RO/4/2026")
               Klik(_RO4, 40)
               Drzewo().Button_Drukuj.PerformClick()
               Dim _Raport = Application.OpenForms.OfType(Of JK_Bibliotekax_4.JK_Drukuj).Single
               Assert.EndsWith("ZapotrzebowanieRO1.RPT", _Raport.Raport)
               Dim _Sesje As String() = Wartosc("SELECT string_agg(DISTINCT JK_DRADETRO_Kompletacja_Wydr_Sesja, '|') FROM dbo.JK_DRADETRO_Kompletacja_Wydr WHERE JK_DRADETRO_Kompletacja_Wydr_User = @p0", _Uzytkownik).ToString.Split("|"c)
               Assert.Equal(2, _Sesje.Length)
               Assert.Equal("{JK_DRADETRO_Kompletacja_Wydr.JK_DRADETRO_Kompletacja_Wydr_Sesja} in [""" & _Sesje(0) & """,""" & _Sesje(1) & """,""ZZZZZZ""]", _Raport.Formula)
               ' The order and its line; the line as ticked, its component and the component's attribute.
               Assert.Equal("0:Dok:KLIENT1:|1:Twr:ZESTAW:|1:Twr:ZESTAW:|1:Twr:SKL_A:|1:Atr::stal",
                            Wartosc("SELECT string_agg(JK_DRADETRO_Kompletacja_Wydr_Poziom || ':' || JK_DRADETRO_Kompletacja_Wydr_Typ || ':' || JK_DRADETRO_Kompletacja_Wydr_Kod || ':' || JK_DRADETRO_Kompletacja_Wydr_Wartosc_Atr, '|' ORDER BY JK_DRADETRO_Kompletacja_Wydr_ID) FROM dbo.JK_DRADETRO_Kompletacja_Wydr WHERE JK_DRADETRO_Kompletacja_Wydr_User = @p0", _Uzytkownik))
               Assert.Equal("Wydr", Wartosc("SELECT JK_DRADETRO_Kompletacja_StatusKody FROM dbo.JK_DRADETRO_Kompletacja WHERE JK_DRADETRO_Kompletacja_KEY_Int = @p0", CInt(_RO4.Name)))
               ' The tree was read again: the codes show in the order's row.
               Assert.Equal("Wydr", Wiersz(Wezel("RO/4/2026")).Cells("Column_StatusKody").Value)
               _Raport.Close()
               ' With nothing ticked the clicked order is printed.
               Drzewo().Button_UnCheckAll.PerformClick()
               Klik(Drzewo().DGV, Drzewo().DGV.Columns("Column_Nazwa").Index, Wiersz(Wezel("RO/4/2026")).Index)
               Drzewo().Button_Drukuj.PerformClick()
               _Raport = Application.OpenForms.OfType(Of JK_Bibliotekax_4.JK_Drukuj).Single
               Assert.Equal("{TraNag.TrN_TrNID}=4", _Raport.Formula)
               _Raport.Close()
               Zamknij()
           End Sub)
        Sql("DELETE FROM dbo.JK_DRADETRO_Kompletacja")
    End Sub

    <Fact>
    Public Sub Etykiety_po_sztuce_i_w_wymaganej_ilosci()
        ' The label folder setting is relative: it is taken from the program's folder, not the current one.
        Dim _Szablon As String = IO.Path.Combine(JK_DRADETRO_Kompletacja.My.MyProject.Application.Info.DirectoryPath, "JK_ETYKIETY")
        Dim _Drukarka As String = IO.Path.Combine(IO.Path.GetTempPath, "jk_testy_drukarka")
        Dim _Zablokowany As String = IO.Path.Combine(IO.Path.GetTempPath, "etykieta")
        IO.Directory.CreateDirectory(_Szablon)
        IO.File.WriteAllText(IO.Path.Combine(_Szablon, "ETYKIETA.RTF"), "K=@@k@@;N=@@n@@;EAN=@@ean@@;KAT=@@kat@@;IL=@@ilosc@@;ZAM=@@nrZam@@;DOK=@@dok@@;ATR=@@atrPoz_KOLOR@@;X=@@nieznane@@;KOD=1234567890128")
        If IO.Directory.Exists(_Drukarka) Then IO.Directory.Delete(_Drukarka, True)
        Environment.SetEnvironmentVariable("JK_DRUKARKA", _Drukarka)
        Sql("UPDATE cdn.TraElem SET TrE_IloscJM = 3 WHERE TrE_TrEID = 41; INSERT INTO cdn.TraElemAtr VALUES (2, 41, 1, 'KOLOR', 'niebieski')")
        Try
            UI(Sub()
                   JK_Bibliotekax_4.Rejestr_Zapisz("Ścieżka do folderu etykiet", "JK_ETYKIETY")
                   JK_Bibliotekax_4.Rejestr_Zapisz("Nazwa etykiety", "ETYKIETA.RTF")
                   JK_Bibliotekax_4.Rejestr_Zapisz("Ścieżka do drukarki etykiet", "DRUKARKA1")
                   Otworz()
                   Dim _Zestaw As TreeNode = Wezel("RO/4/2026").Nodes(0)
                   Drzewo().TSMI_Rozwin1Poziom.PerformClick()
                   ' A line's tick box: after the icon, its expander and one level of indent (16 + 16 + 16).
                   Klik(_Zestaw, 56)
                   Klik(Wezel("RO/2/2026"), 40)
                   Dim _Menu = Drzewo().CMS_DrukujOpcje.Items.Cast(Of ToolStripItem)
                   _Menu.First(Function(p) p.Text = "Etykieta (ilość x 1)").PerformClick()
                   Dim _Etykiety = IO.Directory.GetFiles(_Drukarka, "etykieta_*").Select(Function(p) IO.File.ReadAllText(p, Text.Encoding.GetEncoding("windows-1252"))).OrderBy(Function(t) t).ToArray
                   Assert.Equal({"K=KLIENT1;N=Klient Pierwszy;EAN=;KAT=;IL=;ZAM=502;DOK=RO/2/2026;ATR=;X=;KOD=1234567890128",
                                 "K=ZESTAW;N=Zestaw;EAN=5900000000013;KAT=KAT-13;IL=3.0000;ZAM=504;DOK=RO/4/2026;ATR=niebieski;X=;KOD=*5900000000013*"}, _Etykiety)
                   Assert.All(IO.File.ReadAllLines(IO.Path.Combine(_Drukarka, "drukarka.log")), Sub(l) Assert.Contains(" DRUKARKA1 ", l))
                   ' The required quantity: 3 of the line; the order has none, so one.
                   _Menu.First(Function(p) p.Text = "Etykieta (ilość wymagana)").PerformClick()
                   Assert.Equal(2 + 4, IO.File.ReadAllLines(IO.Path.Combine(_Drukarka, "drukarka.log")).Length)
                   ' A label file that can't be written (a folder in its place) is reported and printing stops there.
                   IO.File.Delete(_Zablokowany & _Zestaw.Name & ".rtf")
                   IO.Directory.CreateDirectory(_Zablokowany & _Zestaw.Name & ".rtf")
                   Dim _Blad As Boolean = False
                   Gdy_Otwarte("JK_Komunikat", Sub(f)
                                                   _Blad = True
                                                   CType(f.Controls.Find("Button1", True)(0), Button).PerformClick()
                                               End Sub)
                   _Menu.First(Function(p) p.Text = "Etykieta (ilość x 1)").PerformClick()
                   Assert.True(_Blad)
                   Assert.Equal(2 + 4 + 1, IO.File.ReadAllLines(IO.Path.Combine(_Drukarka, "drukarka.log")).Length)
                   Zamknij()
               End Sub)
        Finally
            IO.Directory.Delete(_Szablon, True)
            For Each _Folder In IO.Directory.GetDirectories(IO.Path.GetTempPath, "etykieta*.rtf")
                IO.Directory.Delete(_Folder)
            Next
            Ustawienia_Od_Nowa()
            Sql("UPDATE cdn.TraElem SET TrE_IloscJM = 1 WHERE TrE_TrEID = 41; DELETE FROM cdn.TraElemAtr WHERE TrA_TrAId = 2")
        End Try
    End Sub

End Class
