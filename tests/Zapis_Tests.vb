Imports JK_Bibliotekax_4
Imports JK_Zatowarowanie
Imports Xunit

''' <summary>
''' Saving. The licence server's stand-in always refuses, so a save from the window stops there; the
''' rebuild of a document is run behind that check, as Generuj_Dokumenty runs it after the login.
''' </summary>
Public Class Zapis_Tests

    ''' <summary>What Generuj_Dokumenty does before and after its (refused) login: the session on the open document.</summary>
    Private Sub Sesja()
        ' The attribute IDs and Bez_Niedostepnych are set before the session opens. Faktura is
        ' then fetched by the open document's ID, so Otworz must run first.
        GenerujDokumenty.Atrybut_Zamiennik_ZA_id = 1
        GenerujDokumenty.Atrybut_IndeksZlozonego_id = 2
        GenerujDokumenty.Bez_Niedostepnych = True
        GenerujDokumenty.JK_OPT_Sesja = New CDNBase.Application().Login("ADMIN", "", "DEMO").CreateSession
        GenerujDokumenty.Faktury = GenerujDokumenty.JK_OPT_Sesja.CreateObject("CDN.DokumentyHaMag", Nothing)
        GenerujDokumenty.Faktura = GenerujDokumenty.Faktury("Trn_TrnID=" & Module_Form_Zatowarowanie.Dok_Numer_ID)
    End Sub

    Private Sub Przebuduj()
        ' The order is fixed: first the session and document, then the invoice is cleared, its
        ' lines are added, and finally the session is saved.
        Sesja()
        GenerujDokumenty.Wyczysc_Fakture()
        GenerujDokumenty.Dodaj_Pozycje_Faktury()
        GenerujDokumenty.Zapis_Sesji()
    End Sub

    Private Function Pozycje_W_Bazie(_Dokument As Integer) As List(Of String)
        ' Each line is rendered as code, quantity and, when present, an attribute value. The LEFT
        ' JOIN gives one string per attribute, so a line with two attributes appears twice,
        ' ordered by line number and then by attribute ID.
        Return Module_JK_Tabele.Tabela_Select("t.Twr_Kod || ' ' || e.TrE_Ilosc || coalesce(' ' || a.TrA_Wartosc, '')",
            "cdn.TraElem e JOIN cdn.Towary t ON t.Twr_TwrId = e.TrE_TwrId LEFT JOIN cdn.TraElemAtr a ON a.TrA_TrEId = e.TrE_TrEId",
            "e.TrE_TrNId = " & _Dokument, "e.TrE_Lp, a.TrA_DeAId").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList
    End Function

    <Fact>
    Public Sub Zapis_przebudowuje_pozycje_z_atrybutami_i_atrybut_rozbicia()
        UI(Sub()
               Otworz("RO", "RO/1/2026")
               Wybierz(Pozycje, "Pozycje_Indeks", "PE-001")
               ' One more PE-001 is added through the RO quantity dialog.
               Odpowiedz(Of Form__Ilosc)(Sub(f)
                                             f.DataGridView_Pozycje_RO_Ilosci.Rows(0).Cells("DodacIlosc").Value = 1D
                                             f.Button_Zamknij.PerformClick()
                                         End Sub)
               ' KRAKOW is ticked in the other-warehouses grid, and panel 3's first button acts on
               ' it.
               Wybierz(Okno.JK_Panel3.DataGridView, "Stany_Magazyn", "KRAKOW").Cells(0).Value = True
               Okno.JK_Panel3.JK_Panel_Button1.PerformClick()
               ' The first line is marked as a substitute for FA-003; the first saved string below
               ' carries FA-003 as its value.
               Pozycje.Rows(0).Cells("Pozycje_Zamiennik_Za").Value = "FA-003"
               Przebuduj()
               Assert.False(GenerujDokumenty.GenerujDokumenty_BLAD)
               Assert.Equal({"FA-001 5 FA-003", "ZE-001 2", "WA-001 1 ZE-001", "PE-001 2 ZE-001", "PE-001 1 ZE-001", "FA-001 4 ZE-001", "PE-001 3"}, Pozycje_W_Bazie(1))
               ' The document receives the split attribute with the value TAK.
               Assert.Equal({"TAK"}, Module_JK_Tabele.Tabela_Select("DAt_WartoscTxt", "cdn.DokAtrybuty", "DAt_TrNId = 1 AND DAt_Kod = 'DOK_ROZBITY'").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
           End Sub)
    End Sub

    <Fact>
    Public Sub Zapis_FS_rozbitej_zostawia_tylko_zlozone()
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               ' Document ID 2 (FS/1/2026) is marked as already split. With
               ' _Czy_Dodawac_Atr_Rozbicia off, the rebuild writes back only the composite line.
               Module_JK_Tabele.Tabela_WykonajPolecenie("INSERT INTO cdn.DokAtrybuty (DAt_TrNId, DAt_DeAId, DAt_Kod, DAt_WartoscTxt) VALUES (2, 3, 'DOK_ROZBITY', 'Tak')")
               GenerujDokumenty._Czy_Dodawac_Atr_Rozbicia = False
               Przebuduj()
               Assert.Equal({"ZE-001 1"}, Pozycje_W_Bazie(2))
           End Sub)
    End Sub

    <Fact>
    Public Sub Rozbita_WZ_przeksztalcona_do_FS_z_relacjami()
        UI(Sub()
               Otworz("WZ", "WZ/1/2026")
               Sesja()
               ' Generuj_FS_do_WZ is private and static, so it is called by reflection.
               GetType(GenerujDokumenty).GetMethod("Generuj_FS_do_WZ", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing)
               ' The new invoice is the type 302 header with an ID above the seven that already
               ' exist.
               Dim _FS As DataRow = Module_JK_Tabele.Tabela_Select("*", "cdn.TraNag", "TrN_TypDokumentu = 302 AND TrN_TrNId > 7").Rows(0)
               Assert.Equal("FS/8/" & Today.Year, _FS("TrN_NumerPelny"))
               Assert.Equal({1, 1}, {_FS("TrN_PodID"), _FS("TrN_MagZrdId")})
               ' Only the composite goes to the invoice; the note keeps its lines.
               Assert.Equal({"ZE-001 1"}, Pozycje_W_Bazie(8))
               Assert.Equal({"ZE-001 1", "FA-001 2 ZE-001"}, Pozycje_W_Bazie(3))
               ' Two relation rows link invoice 8 and note 3 in both directions.
               Assert.Equal({"302 8 306 3", "306 3 302 8"}, Module_JK_Tabele.Tabela_Select("TrR_TrNTyp || ' ' || TrR_TrNId || ' ' || TrR_FaTyp || ' ' || TrR_FaId", "cdn.TraNagRelacje", "", "TrR_TrRId").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
           End Sub)
    End Sub

    <Fact>
    Public Sub Zapis_z_okna_zatrzymany_przez_licencje_zostawia_dokument()
        Dim _Status As String = ""
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               Wybierz(Pozycje, "Pozycje_Indeks", "WA-001")
               Odpowiedz_Komunikat(1)
               Okno.JK_Panel1.JK_Panel_Button3.PerformClick()
               ' The status text is captured when its window closes, because the save path closes
               ' it.
               AddHandler Module_Form_Status.Form_Status.FormClosing, Sub(s, e) _Status = CType(s, Module_Form_Status.JK_Form_Status).Opis.Text
               ' After the save the window goes on to the next document.
               Odpowiedz(Of Form_Wybor_Dokumentu)(Sub(w)
                                                      Wybierz(w.JK_Panel1.DataGridView, "Dokumenty_Nr_Pelny", "FS/1/2026")
                                                      w.Button_OK.PerformClick()
                                                  End Sub)
               Okno.Button_Zapisz.PerformClick()
               Bez_Bledow()
               ' The database still holds all three lines, including the deleted WA-001. The grid
               ' shows three rows again because FS/1/2026 was reopened.
               Assert.Equal({"FA-001 1", "WA-001 2", "ZE-001 1"}, Pozycje_W_Bazie(2))
               Assert.Equal(3, Pozycje.Rows.Count)
           End Sub)
        Assert.Contains("HASPError", _Status)
        Assert.Contains("odmawia", _Status)
    End Sub

    <Fact>
    Public Sub Zapis_bez_definicji_atrybutu_nic_nie_zmienia()
        Dim _Status As String = ""
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               ' The substitute attribute's definition is removed, so Generuj_Dokumenty stops at
               ' its definition check.
               Module_JK_Tabele.Tabela_WykonajPolecenie("DELETE FROM cdn.DefAtrybuty WHERE DeA_Kod = 'ZAMMIENNIK_ZA'")
               GenerujDokumenty.Generuj_Dokumenty("FA")
               ' The status text is read while its window is open, and then the window is closed.
               _Status = Module_Form_Status.Form_Status.Opis.Text
               Module_Form_Status.Form_Status.Close()
           End Sub)
        Assert.Contains("Brak definicji atrybutu : ZAMMIENNIK_ZA", _Status)
        ' The absence of any login text shows that the run stopped before logging in.
        Assert.DoesNotContain("logowanie", _Status.ToLower)
    End Sub

End Class
