Imports JK_Bibliotekax_4
Imports JK_Zatowarowanie
Imports Xunit

''' <summary>Adding lines: substitutes, other warehouses, recipes of composites and the price list.</summary>
Public Class Dodawanie_Tests

    ''' <summary>Ticks the row in the first column and asks for this quantity in Form__Ilosc.</summary>
    Private Sub Zaznacz_i_dodaj(_Panel As JK_Panel, _Kolumna As String, _Wartosc As String, _Ilosc As Decimal)
        ' Cells(0) is the tick column. The Form__Ilosc answer is set up before JK_Panel_Button1,
        ' whose click brings that dialog up. It writes only the first row of the quantity grid,
        ' which is enough for the one ticked row.
        Wybierz(_Panel.DataGridView, _Kolumna, _Wartosc).Cells(0).Value = True
        Odpowiedz(Of Form__Ilosc)(Sub(f)
                                      f.DataGridView_Pozycje_RO_Ilosci.Rows(0).Cells("DodacIlosc").Value = _Ilosc
                                      f.Button_Zamknij.PerformClick()
                                  End Sub)
        _Panel.JK_Panel_Button1.PerformClick()
    End Sub

    <Fact>
    Public Sub Zamiennik_pod_pozycja_z_cena_klienta()
        UI(Sub()
               Otworz("RO", "RO/1/2026")
               Wybierz(Pozycje, "Pozycje_Indeks", "FA-001")
               ' FA-001 is selected first so that the substitute is added under it: the new line
               ' is row 1 and names FA-001 in Pozycje_Zamiennik_Za.
               Zaznacz_i_dodaj(Okno.JK_Panel2, "Zamienniki_Indeks", "FA-002", 2)
               Dim _Nowa = Pozycje.Rows(1)
               Assert.Equal("FA-002", _Nowa.Cells("Pozycje_Indeks").Value)
               Assert.Equal(2D, _Nowa.Cells("Pozycje_Ilosc").Value)
               Assert.Equal(2, _Nowa.Cells("Pozycje_ID").Value)
               Assert.Equal("FA-001", _Nowa.Cells("Pozycje_Zamiennik_Za").Value)
               ' NOWAK's price of FA-001.
               Assert.Equal(9.5D, _Nowa.Cells("Pozycje_Cena").Value)
               ' The light blue back colour goes with NOWAK's own price; the FS case below checks
               ' white where the customer has no price.
               Assert.Equal(Color.LightBlue, _Nowa.Cells("Pozycje_Cena").Style.BackColor)
           End Sub)
    End Sub

    <Fact>
    Public Sub Zamiennik_bez_ceny_klienta_zostaje_z_cena_pozycji()
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               Wybierz(Pozycje, "Pozycje_Indeks", "FA-001")
               Zaznacz_i_dodaj(Okno.JK_Panel2, "Zamienniki_Indeks", "FA-002", 1)
               ' With no customer price the substitute keeps 12 in a white cell, against 9.5 in
               ' light blue for NOWAK on the RO document.
               Assert.Equal(12D, Pozycje.Rows(1).Cells("Pozycje_Cena").Value)
               Assert.Equal(Color.White, Pozycje.Rows(1).Cells("Pozycje_Cena").Style.BackColor)
               ' The same dialog cancelled after that OK adds nothing.
               Wybierz(Pozycje, "Pozycje_Indeks", "FA-001")
               Wybierz(Okno.JK_Panel2.DataGridView, "Zamienniki_Indeks", "FA-002").Cells(0).Value = True
               Odpowiedz(Of Form__Ilosc)(Sub(f)
                                             f.DataGridView_Pozycje_RO_Ilosci.Rows(0).Cells("DodacIlosc").Value = 1
                                             f.Button_Anuluj.PerformClick()
                                         End Sub)
               Okno.JK_Panel2.JK_Panel_Button1.PerformClick()
               ' FS/1/2026 opens with 3 lines, as the next case shows after its cancel. The first
               ' OK made it 4, and the cancelled dialog leaves it at 4.
               Assert.Equal(4, Pozycje.Rows.Count)
           End Sub)
    End Sub

    <Fact>
    Public Sub Ilosc_ponad_stan_zmniejszona_po_ostrzezeniu()
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               Wybierz(Pozycje, "Pozycje_Indeks", "FA-001")
               Wybierz(Okno.JK_Panel2.DataGridView, "Zamienniki_Indeks", "FA-002").Cells(0).Value = True
               Dim _Komunikat As Func(Of String) = Nothing
               Dim _Po_Edycji As Object = Nothing
               Odpowiedz(Of Form__Ilosc)(Sub(f)
                                             Dim _Grid = f.DataGridView_Pozycje_RO_Ilosci
                                             _Grid.CurrentCell = _Grid.Rows(0).Cells("DodacIlosc")
                                             _Grid.BeginEdit(True)
                                             _Grid.EditingControl.Text = "99"
                                             ' The message answer is set up before EndEdit because
                                             ' the stock check runs when the edit ends: right
                                             ' after it, the cell already holds the available 5
                                             ' instead of the typed 99.
                                             _Komunikat = Odpowiedz_Komunikat(1)
                                             _Grid.EndEdit()
                                             _Po_Edycji = _Grid.Rows(0).Cells("DodacIlosc").Value
                                             f.Button_Anuluj.PerformClick()
                                         End Sub)
               Okno.JK_Panel2.JK_Panel_Button1.PerformClick()
               Assert.Contains("Dostępna ilość:5", _Komunikat())
               Assert.Equal(5D, _Po_Edycji)
               ' The dialog was cancelled after the check, so only the capping is tested and the
               ' document keeps its 3 lines.
               Assert.Equal(3, Pozycje.Rows.Count)
           End Sub)
    End Sub

    <Fact>
    Public Sub Stan_z_innego_magazynu()
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               Wybierz(Pozycje, "Pozycje_Indeks", "FA-001")
               ' Ticking KRAKOW in the stock panel adds FA-001 from that warehouse: the line gets
               ' KRAKOW as its warehouse and KRAKOW's availability of 15.
               Zaznacz_i_dodaj(Okno.JK_Panel3, "Stany_Magazyn", "KRAKOW", 3)
               Dim _Nowa = Pozycje.Rows(1)
               Assert.Equal({"FA-001", "KRAKOW", "3", "15"}, {"Pozycje_Indeks", "Pozycje_Magazyn", "Pozycje_Ilosc", "Pozycje_Dostepne"}.Select(Function(k) CStr(_Nowa.Cells(k).Value)))
               ' The stock refresh reads KRAKOW for it too.
               Wywolaj("Timer1_Tick")
               Assert.Equal("15", _Nowa.Cells("Pozycje_Dostepne").Value)
               ' The status bar counts the new line: 4 lines, and its 3 units are part of the
               ' quantity 7.
               Assert.Equal("Pozycji: 4   Ilość: 7   Wartość netto: 118.00", Okno.SS_Dolny.Items(0).Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub RO_rozwijany_automatycznie_receptura_klienta()
        UI(Sub()
               Otworz("RO", "RO/1/2026")
               ' ZE-001 x2 by NOWAK's recipe (1 set: FA-001 2, PE-001 1, WA-001 1); WA-001 capped at its stock 1.
               Assert.Equal({"FA-001", "ZE-001", "WA-001", "PE-001", "FA-001", "PE-001"}, Kolumna(Pozycje, "Pozycje_Indeks"))
               ' Worked: ZE-001 x2 is 2 sets, giving WA-001 2, PE-001 2 and FA-001 4. WA-001 is
               ' cut to its stock of 1, which gives 1, 2, 4 under the 2 of ZE-001.
               Assert.Equal({"5", "2", "1", "2", "4", "3"}, Kolumna(Pozycje, "Pozycje_Ilosc"))
               ' Only the three component rows name ZE-001 as their composite; the plain FA-001
               ' and PE-001 lines around them stay empty.
               Assert.Equal({"", "", "ZE-001", "ZE-001", "ZE-001", ""}, Kolumna(Pozycje, "Pozycje_IndeksZlozonego"))
               ' The automatic expansion leaves this flag set.
               Assert.True(GenerujDokumenty._Czy_Dodawac_Atr_Rozbicia)
           End Sub)
    End Sub

    <Fact>
    Public Sub RO_bez_receptury_klienta_rozwijany_recepta_WSZYSCY_a_rozbity_juz_nie()
        UI(Sub()
               Otworz("RO", "RO/2/2026")
               ' ZE-001 x4 by the 'WSZYSCY' recipe for 2 sets: FA-001 2, PE-001 2, TA-001 1.
               Assert.Equal({"ZE-001", "TA-001", "PE-001", "FA-001"}, Kolumna(Pozycje, "Pozycje_Indeks"))
               ' Worked: the recipe is written for 2 sets, and 4 units of ZE-001 are twice that:
               ' TA-001 2, PE-001 4, FA-001 4.
               Assert.Equal({"4", "2", "4", "4"}, Kolumna(Pozycje, "Pozycje_Ilosc"))
               ' The DOK_ROZBITY attribute is written straight into the database while the window
               ' is open, so only bringing the document back can show its effect.
               Module_JK_Tabele.Tabela_WykonajPolecenie("INSERT INTO cdn.DokAtrybuty (DAt_TrNId, DAt_DeAId, DAt_Kod, DAt_WartoscTxt) VALUES (7, 3, 'DOK_ROZBITY', 'tak')")
               Module_Form_Zatowarowanie.Parameters = ""
               Odpowiedz(Of Form_Wybor_Dokumentu)(Sub(w)
                                                      Wybierz(w.JK_Panel1.DataGridView, "Dokumenty_Nr_Pelny", "RO/2/2026")
                                                      w.Button_OK.PerformClick()
                                                  End Sub)
               ' After the close, the choice of RO/2/2026 in the form answered above brings the
               ' document back. Now marked as split, it shows only its ZE-001 line, unexpanded.
               Okno.Close()
               Assert.Equal({"ZE-001"}, Kolumna(Pozycje, "Pozycje_Indeks"))
           End Sub)
    End Sub

    <Fact>
    Public Sub Uzupelnij_wybrana_receptura_i_przeliczona_iloscia()
        Dim _Receptury As List(Of String) = Nothing
        UI(Sub()
               Otworz("RO", "RO/1/2026")
               Wybierz(Pozycje, "Pozycje_Indeks", "ZE-001")
               Odpowiedz(Of Form__Ilosc)(Sub(f)
                                             ' The codes are collected before the choice so they
                                             ' can be checked after UI returns. The choice goes by
                                             ' code, so it holds whatever the combo's order.
                                             _Receptury = f.ComboBox1.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("Pdr_Kod"))).ToList
                                             f.ComboBox1.SelectedIndex = _Receptury.IndexOf("WSZYSCY")
                                             f.Button_Zamknij.PerformClick()
                                         End Sub)
               ' JK_Panel_Button6 acts on the selected ZE-001 line through the quantity dialog
               ' answered above.
               Okno.JK_Panel1.JK_Panel_Button6.PerformClick()
               ' ZE-001 x2 by the 'WSZYSCY' recipe for 2 sets (FA-001 2, PE-001 2, TA-001 1), under the line.
               Assert.Equal({"ZE-001", "TA-001", "PE-001", "FA-001", "WA-001"}, Kolumna(Pozycje, "Pozycje_Indeks").Skip(1).Take(5))
               ' Worked: 2 units of ZE-001 against a recipe written for 2 sets take the recipe's
               ' amounts as they stand: TA-001 1, PE-001 2, FA-001 2.
               Assert.Equal({"2", "1", "2", "2", "1"}, Kolumna(Pozycje, "Pozycje_Ilosc").Skip(1).Take(5))
           End Sub)
        ' Sorted before comparing, so the check does not rest on the combo's order.
        Assert.Equal({"NOWAK", "WSZYSCY"}, _Receptury.OrderBy(Function(k) k))
    End Sub

    <Fact>
    Public Sub RO_rozwijany_jedyna_receptura_po_wyborze_drugiej_w_poprzednim()
        UI(Sub()
               Otworz("RO", "RO/1/2026")
               Wybierz(Pozycje, "Pozycje_Indeks", "ZE-001")
               Odpowiedz(Of Form__Ilosc)(Sub(f)
                                             ' The choice is by position, not by code: whichever
                                             ' recipe comes second is chosen.
                                             f.ComboBox1.SelectedIndex = 1
                                             f.Button_Zamknij.PerformClick()
                                         End Sub)
               Okno.JK_Panel1.JK_Panel_Button6.PerformClick()
               ' The same quantity dialog, now bound to RO/2/2026's one recipe ('WSZYSCY').
               Otworz("RO", "RO/2/2026")
               ' RO/2/2026 has only 'WSZYSCY', so an index of 1 kept from the previous document
               ' would point past its list. The expansion must still come out as in the WSZYSCY
               ' case above.
               Assert.Equal({"ZE-001", "TA-001", "PE-001", "FA-001"}, Kolumna(Pozycje, "Pozycje_Indeks"))
           End Sub)
    End Sub

    <Fact>
    Public Sub Cennik_dodaje_indeks_z_zaznaczonej_kolumny_magazynu()
        Dim _Kolumny As List(Of String) = Nothing
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               Wybierz(Pozycje, "Pozycje_Indeks", "FA-001")
               Odpowiedz(Of Form_Cennik)(Sub(c)
                                             Dim _Grid = c.JK_Panel1.DataGridView
                                             ' The visible column names are kept for the check
                                             ' after UI returns.
                                             _Kolumny = _Grid.Columns.Cast(Of DataGridViewColumn).Where(Function(k) k.Visible).Select(Function(k) k.Name).ToList
                                             ' The group of the current line's product: its code's first two characters.
                                             Assert.Equal("FA", c.ComboBox_Lista_Grup_Towarowych.Text)
                                             Assert.Equal({"FA-001", "FA-002"}, Kolumna(_Grid, "Pozycje_Indeks"))
                                             Dim _Wiersz = Wybierz(_Grid, "Pozycje_Indeks", "FA-002").Index
                                             ' Clicking the KRAKOW cell picks both the product row
                                             ' and the warehouse column that OK adds from.
                                             Kliknij(_Grid, _Wiersz, "KRAKOW")
                                             c.Button_Zamknij.PerformClick()
                                         End Sub, Function(c) c.JK_Panel1.DataGridView.Rows.Count > 0)
               Okno.JK_Panel1.JK_Panel_Button1.PerformClick()
               Dim _Nowa = Pozycje.Rows(1)
               ' Quantity 0 and SC_GLOWNY come from the line. KRAKOW goes to
               ' Pozycje_Zamiennik_Magazyn and the selected FA-001 goes to Pozycje_Zamiennik_Za.
               Assert.Equal({"FA-002", "0", "SC_GLOWNY", "KRAKOW", "FA-001"}, {"Pozycje_Indeks", "Pozycje_Ilosc", "Pozycje_Magazyn", "Pozycje_Zamiennik_Magazyn", "Pozycje_Zamiennik_Za"}.Select(Function(k) CStr(_Nowa.Cells(k).Value)))
               ' The price list's add is followed by the stock refresh, from the line's own warehouse.
               Assert.Equal("3", _Nowa.Cells("Pozycje_Dostepne").Value)
               ' No line selected in the main grid: OK asks for one and adds nothing.
               Pozycje.ClearSelection()
               Dim _Komunikat As Func(Of String) = Nothing
               Odpowiedz(Of Form_Cennik)(Sub(c)
                                             Kliknij(c.JK_Panel1.DataGridView, Wybierz(c.JK_Panel1.DataGridView, "Pozycje_Indeks", "FA-002").Index, "KRAKOW")
                                             _Komunikat = Odpowiedz_Komunikat(1)
                                             c.Button_Zamknij.PerformClick()
                                             ' Anuluj follows the refused OK to close the dialog.
                                             c.Button_Anuluj.PerformClick()
                                         End Sub, Function(c) c.JK_Panel1.DataGridView.Rows.Count > 0)
               Okno.JK_Panel1.JK_Panel_Button1.PerformClick()
               Assert.Contains("Najpierw zaznacz wybrany indeks.", _Komunikat())
               ' These are still the 4 lines from the earlier add.
               Assert.Equal(4, Pozycje.Rows.Count)
               ' A code gone from the products table meanwhile: placeholders and the substituted line's item ID.
               Odpowiedz(Of Form_Cennik)(Sub(c)
                                             Kliknij(c.JK_Panel1.DataGridView, Wybierz(c.JK_Panel1.DataGridView, "Pozycje_Indeks", "FA-002").Index, "KRAKOW")
                                             ' The code is renamed after the cell is clicked but
                                             ' before OK, so the grid still offers FA-002 while
                                             ' the lookup behind OK finds no such product.
                                             Module_JK_Tabele.Tabela_WykonajPolecenie("UPDATE cdn.Towary SET Twr_Kod = 'FA-002X' WHERE Twr_Kod = 'FA-002'")
                                             c.Button_Zamknij.PerformClick()
                                         End Sub, Function(c) c.JK_Panel1.DataGridView.Rows.Count > 0)
               Wybierz(Pozycje, "Pozycje_Indeks", "FA-001")
               Okno.JK_Panel1.JK_Panel_Button1.PerformClick()
               Assert.Equal({"FA-002", "-1", "1"}, {"Pozycje_Indeks", "Pozycje_JM", "Pozycje_ID"}.Select(Function(k) CStr(Pozycje.Rows(1).Cells(k).Value)))
           End Sub)
        ' Group FA: FA-003 has no stock anywhere; SC_POZNAN has none of the group.
        Assert.Equal({"Pozycje_Indeks", "Pozycje_Nazwa", "Pozycje_JM", "KRAKOW", "SC_GLOWNY"}, _Kolumny)
    End Sub

    <Fact>
    Public Sub Cennik_bez_kolumny_magazynu_nie_dodaje()
        Dim _Komunikaty As New List(Of String)
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               Wybierz(Pozycje, "Pozycje_Indeks", "FA-001")
               Odpowiedz(Of Form_Cennik)(Sub(c)
                                             Dim _Grid = c.JK_Panel1.DataGridView
                                             ' The first answer is set up before OK with no cell
                                             ' clicked; its text is read right after the click.
                                             Dim _Pierwszy = Odpowiedz_Komunikat(1)
                                             c.Button_Zamknij.PerformClick()
                                             _Komunikaty.Add(_Pierwszy())
                                             ' Row 0 of the name column gives a product but no
                                             ' warehouse, so the second OK is refused with another
                                             ' message.
                                             Kliknij(_Grid, 0, "Pozycje_Nazwa")
                                             Dim _Drugi = Odpowiedz_Komunikat(1)
                                             c.Button_Zamknij.PerformClick()
                                             _Komunikaty.Add(_Drugi())
                                             c.Button_Anuluj.PerformClick()
                                         End Sub, Function(c) c.JK_Panel1.DataGridView.Rows.Count > 0)
               Okno.JK_Panel1.JK_Panel_Button1.PerformClick()
               ' Both refusals and the cancel leave FS/1/2026 at its 3 lines.
               Assert.Equal(3, Pozycje.Rows.Count)
           End Sub)
        Assert.Contains("jest zerowa", _Komunikaty(0))
        Assert.Contains("Najpierw zaznacz wybrany indeks i magazyn", _Komunikaty(1))
    End Sub

End Class
