Imports JK_Bibliotekax_4
Imports JK_Zatowarowanie
Imports Xunit

''' <summary>Editing, deleting and moving lines; refreshing them from the database.</summary>
Public Class Edycja_Tests

    <Fact>
    Public Sub Zmiana_ilosci_ceny_i_rabatu()
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               Wybierz(Pozycje, "Pozycje_Indeks", "FA-001")
               ' The answer is registered before the click because the dialog is modal.
               ' PerformClick does not return until the dialog closes, and the timer answers it
               ' from inside the modal loop.
               Odpowiedz(Of Form_Ilosc_Pozycji)(Sub(f)
                                                    Assert.Equal("FA-001", f.Label_Indeks.Text)
                                                    f.NumericUpDown_Nowa_Ilosc.Value = 7
                                                    f.NumericUpDown_Nowa_Cena.Value = 11
                                                    f.NumericUpDown_Nowa_Rabat.Value = 5
                                                    f.Button_Zamknij.PerformClick()
                                                End Sub)
               ' Button2 opens the quantity dialog for the selected line and writes the three new
               ' values back into its cells.
               Okno.JK_Panel1.JK_Panel_Button2.PerformClick()
               Assert.Equal({7D, 11D, 5D}, {"Pozycje_Ilosc", "Pozycje_Cena", "Pozycje_Rabat"}.Select(Function(k) Pozycje.Rows(0).Cells(k).Value))
               ' 7 x 11 less 5% + 2 x 10 + 1 x 50.
               Assert.Equal("Pozycji: 3   Ilość: 10   Wartość netto: 143.15", Okno.SS_Dolny.Items(0).Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub Usuniecie_po_potwierdzeniu()
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               ' Right after loading no line is selected: editing, delete, the moves and completing do nothing.
               For Each _Przycisk In {Okno.JK_Panel1.JK_Panel_Button2, Okno.JK_Panel1.JK_Panel_Button3, Okno.JK_Panel1.JK_Panel_Button4, Okno.JK_Panel1.JK_Panel_Button5, Okno.JK_Panel1.JK_Panel_Button6}
                   _Przycisk.PerformClick()
               Next
               Assert.Equal({"FA-001", "WA-001", "ZE-001"}, Kolumna(Pozycje, "Pozycje_Indeks"))
               Wybierz(Pozycje, "Pozycje_Indeks", "WA-001")
               ' The confirmation is answered with its second button, which keeps the line.
               ' _Pytanie later returns the message text captured by the answer.
               Dim _Pytanie = Odpowiedz_Komunikat(2)
               Okno.JK_Panel1.JK_Panel_Button3.PerformClick()
               Assert.Contains("Indeks: WA-001", _Pytanie())
               Assert.Equal(3, Pozycje.Rows.Count)
               ' The first button confirms the delete.
               Odpowiedz_Komunikat(1)
               Okno.JK_Panel1.JK_Panel_Button3.PerformClick()
               Assert.Equal({"FA-001", "ZE-001"}, Kolumna(Pozycje, "Pozycje_Indeks"))
               ' After the delete the totals are quantity 1 + 1 = 2 and net value 1 x 12 + 1 x 50
               ' = 62.00.
               Assert.Equal("Pozycji: 2   Ilość: 2   Wartość netto: 62.00", Okno.SS_Dolny.Items(0).Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub Przesuniecie_w_gore_i_w_dol()
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               Wybierz(Pozycje, "Pozycje_Indeks", "WA-001")
               ' Button4 moves the selected line up one place, and the moved line stays selected.
               Okno.JK_Panel1.JK_Panel_Button4.PerformClick()
               Assert.Equal({"WA-001", "FA-001", "ZE-001"}, Kolumna(Pozycje, "Pozycje_Indeks"))
               Assert.Equal(0, Pozycje.SelectedRows(0).Index)
               ' The first line goes no higher.
               Okno.JK_Panel1.JK_Panel_Button4.PerformClick()
               Assert.Equal("WA-001", Pozycje.Rows(0).Cells("Pozycje_Indeks").Value)
               ' Button5 is clicked twice, which takes WA-001 from the top to the bottom.
               Okno.JK_Panel1.JK_Panel_Button5.PerformClick()
               Okno.JK_Panel1.JK_Panel_Button5.PerformClick()
               Assert.Equal({"FA-001", "ZE-001", "WA-001"}, Kolumna(Pozycje, "Pozycje_Indeks"))
               ' The last line goes no lower.
               Okno.JK_Panel1.JK_Panel_Button5.PerformClick()
               Assert.Equal(2, Pozycje.SelectedRows(0).Index)
               ' The quantity 2 moves together with WA-001.
               Assert.Equal("2", Pozycje.Rows(2).Cells("Pozycje_Ilosc").Value.ToString)
           End Sub)
    End Sub

    <Fact>
    Public Sub Odswiez_wczytuje_pozycje_z_bazy()
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               Wybierz(Pozycje, "Pozycje_Indeks", "FA-001")
               ' FA-001 is deleted only in the grid. Odswiez reloads all lines from the database,
               ' resets the current item to 0 and empties the substitutes grid.
               Odpowiedz_Komunikat(1)
               Okno.JK_Panel1.JK_Panel_Button3.PerformClick()
               Okno.Button_Odswiez.PerformClick()
               Assert.Equal({"FA-001", "WA-001", "ZE-001"}, Kolumna(Pozycje, "Pozycje_Indeks"))
               Assert.Equal(0, Module_Form_Zatowarowanie.Biezacy_Towar)
               Assert.Equal(0, Okno.JK_Panel2.DataGridView.Rows.Count)
           End Sub)
    End Sub

    <Fact>
    Public Sub Zegar_odswieza_dostepnosc_z_iloscia_dokumentu_albo_bez()
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               ' The stock row for item ID 6 is zeroed directly in the database; per the expected
               ' values, this is the row read for WA-001.
               Module_JK_Tabele.Tabela_WykonajPolecenie("UPDATE cdn.TwrIlosci SET TwI_Ilosc = 0 WHERE TwI_TwrId = 6")
               ' With the flag on, the tick adds each line's own document quantity, so ZE-001
               ' shows 3 + 1 = 4. Finally turns the flag off again even if the assertion fails.
               Module_Form_Zatowarowanie.__Dodawac_Ilosc_Z_Dokumentu = True
               Try
                   Wywolaj("Timer1_Tick")
                   ' FA-001: 8 + 1 on the document; WA-001: none in stock, 2 on the document.
                   Assert.Equal({"9", "2", "4"}, Kolumna(Pozycje, "Pozycje_Dostepne"))
               Finally
                   Module_Form_Zatowarowanie.__Dodawac_Ilosc_Z_Dokumentu = False
               End Try
               ' Without the flag, availability is stock alone. WA-001 has 0 against 2 wanted, so
               ' it turns red, while the panel stays enabled.
               Wywolaj("Timer1_Tick")
               Assert.Equal({"8", "0", "3"}, Kolumna(Pozycje, "Pozycje_Dostepne"))
               Assert.Equal(Color.LightCoral, Pozycje.Rows(1).DefaultCellStyle.BackColor)
               Assert.True(Okno.TableLayoutPanel1.Enabled)
           End Sub)
    End Sub

End Class
