Imports JK_Bibliotekax_4
Imports JK_Zatowarowanie
Imports Xunit

''' <summary>Start, the document picker, opening a document, the stock date, substitutes and other warehouses.</summary>
Public Class Dokument_Tests

    <Fact>
    Public Sub Start_laczy_z_baza_i_tworzy_funkcje_dostepnosci()
        UI(Sub()
               Assert.True(Okno.Tag)
               ' Dane_Demo resets the demo data before the availability function is queried at
               ' three dates, one on each side of each reservation.
               Dane_Demo()
               ' FA-001 in SC_GLOWNY: 10 less 2 reserved from 2026-11-01, 4 from 2026-12-10, nothing before.
               Assert.Equal(8D, Module_JK_Tabele.Tabela_Select("Dostepne", "dbo.JK_DostepneMagTwr('2026-12-01', 1, 1)", "").Rows(0)(0))
               ' Past both reservations the stock is 10 - 2 - 4 = 4.
               Assert.Equal(4D, Module_JK_Tabele.Tabela_Select("Dostepne", "dbo.JK_DostepneMagTwr('2026-12-15', 1, 1)", "").Rows(0)(0))
               ' Before any reservation the function returns no row at all rather than a zero, so
               ' the check is on Rows.Count.
               Assert.Equal(0, Module_JK_Tabele.Tabela_Select("Dostepne", "dbo.JK_DostepneMagTwr('2026-10-01', 1, 1)", "").Rows.Count)
               ' Only other warehouses that hold item 1 are listed, so the main warehouse
               ' SC_GLOWNY is not among the expected symbols.
               Assert.Equal({"KRAKOW", "SC_POZNAN"}, Module_JK_Tabele.Tabela_Select("Mag_Symbol", "dbo.JK_Dostepne_not_MAG('2026.12.01', 1)", "TwrId = 1", "Mag_Symbol").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
               ' A stored refresh below the box's 10 seconds loads as 10.
               Dim _Refresh = Module_Form_Zatowarowanie.__Refresh
               ' The module field __Refresh is saved just before this and restored in Finally, so
               ' later tests see it as it was.
               JK_Rejestry.Rejestr_Zapisz("Refresh", "5")
               ' The test builds a separate window instead of using the shared default Okno, so
               ' Load runs on an instance that no other test uses.
               Dim _Okno As New Form_Zatowarowanie
               Try
                   Try
                       ' Load is a private handler, so Wywolaj reaches it by reflection.
                       Wywolaj("JK_Zatowarowanie_Load", _Okno)
                   Catch ' Load goes on to read the runner's command line as a document ID.
                   End Try
                   Assert.Equal(10D, _Okno.NumericUpDown1.Value)
               Finally
                   ' The cleanup runs even when the assertion fails: the window is disposed, the
                   ' stored refresh is overwritten and the module field is put back.
                   _Okno.Dispose()
                   JK_Rejestry.Rejestr_Zapisz("Refresh", "999")
                   Module_Form_Zatowarowanie.__Refresh = _Refresh
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Bez_bazy_funkcje_SQL_nie_rzucaja()
        UI(Sub()
               Dim _Polaczenie = Module_JK_Tabele.Polaczenie
               ' This points the shared connection at port 1 on localhost, where connecting fails.
               ' The test passes as long as Funkcje_SQL returns without throwing.
               Module_JK_Tabele.Polaczenie = New Npgsql.NpgsqlConnection("Host=localhost;Port=1;Username=postgres")
               Try
                   Module_Funkcje_SQL.Funkcje_SQL()
               Finally
                   ' The original connection is restored even on failure, so the following tests
                   ' still reach the database.
                   Module_JK_Tabele.Polaczenie = _Polaczenie
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Wybor_dokumentu_pokazuje_bufor_kazdego_typu()
        ' The test fills _Listy on the UI thread and checks it after UI returns, on the test
        ' thread.
        Dim _Listy As New Dictionary(Of String, List(Of String))
        UI(Sub()
               ' This callback runs inside the picker before Otworz checks the requested type,
               ' selects its row and clicks OK.
               Otworz("WZ", "WZ/2/2026", Sub(w)
                                             For Each _Typ In {"FS", "RO", "ZD", "WZ"}
                                                 w.Controls.OfType(Of RadioButton).First(Function(r) r.Text = _Typ).Checked = True
                                                 _Listy(_Typ) = Kolumna(w.JK_Panel1.DataGridView, "Dokumenty_Nr_Pelny")
                                             Next
                                             ' This is asserted before Otworz's own code selects a
                                             ' row; switching types alone leaves OK disabled.
                                             Assert.False(w.Button_OK.Enabled)
                                         End Sub)
               ' After OK the module fields hold the picked document's ID, number and
               ' counterparty.
               Assert.Equal(6, Okno.Form_Wybor_Dokumentu_DokID)
               Assert.Equal("WZ/2/2026", Module_Form_Zatowarowanie.Dok_Numer)
               Assert.Equal("KOWALSKI", Module_Form_Zatowarowanie.Dok_Kontrahent)
           End Sub)
        ' FS/2/2026 is outside the buffer.
        Assert.Equal({"FS/1/2026"}, _Listy("FS"))
        ' RO and WZ each show two documents in the buffer, while FS and ZD show one.
        Assert.Equal({"RO/1/2026", "RO/2/2026"}, _Listy("RO"))
        Assert.Equal({"ZD/1/2026"}, _Listy("ZD"))
        Assert.Equal({"WZ/1/2026", "WZ/2/2026"}, _Listy("WZ"))
    End Sub

    <Fact>
    Public Sub Otwarcie_pokazuje_pozycje_dostepnosc_sumy_i_braki()
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               ' The lines keep their document order.
               Assert.Equal({"FA-001", "WA-001", "ZE-001"}, Kolumna(Pozycje, "Pozycje_Indeks"))
               ' Stock on the document date 2026-12-02 in SC_GLOWNY.
               Assert.Equal({"8", "1", "3"}, Kolumna(Pozycje, "Pozycje_Dostepne"))
               ' Every line gets a value in its picture cell.
               Assert.All(Pozycje.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.NotNull(r.Cells("Pozycje_Obrazek").Value))
               ' WA-001: 2 wanted, 1 available.
               Assert.Equal({Color.Empty, Color.LightCoral, Color.Empty}, Pozycje.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.DefaultCellStyle.BackColor))
               ' The footer totals are quantity 1 + 2 + 1 = 4 and net value 1 x 12 + 2 x 10 + 1 x
               ' 50 = 82.00.
               Assert.Equal("Pozycji: 3   Ilość: 4   Wartość netto: 82.00", Okno.SS_Dolny.Items(0).Text)
               ' The editing panel is enabled here, unlike for a split WZ.
               Assert.True(Okno.TableLayoutPanel1.Enabled)
           End Sub)
    End Sub

    <Fact>
    Public Sub Dokument_WZ_juz_rozbity_tylko_do_odczytu_z_atrybutami_pozycji()
        UI(Sub()
               Otworz("WZ", "WZ/1/2026")
               ' The first line of WZ/1 is plain. The second carries the composite's index ZE-001
               ' and the substitute flag.
               Assert.Equal({"", "ZE-001"}, Kolumna(Pozycje, "Pozycje_IndeksZlozonego"))
               Assert.Equal({False, True}, Pozycje.Rows.Cast(Of DataGridViewRow).Select(Function(r) CBool(r.Cells("Pozycje_Zamiennik").Value)))
               ' A disabled panel leaves this document read-only.
               Assert.False(Okno.TableLayoutPanel1.Enabled)
           End Sub)
    End Sub

    <Fact>
    Public Sub Data_stanow_dzisiaj_albo_data_dokumentu()
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               ' By default the stock date is the document's own date.
               Assert.Equal(Module_Form_Zatowarowanie.Dok_DataOpe1, Module_Form_Zatowarowanie.Dok_DataOpe)
               ' Ticking the checkbox switches the stock date to today and recomputes
               ' availability. FA-001 shows 4, the value the function gives once both reservations
               ' count.
               Okno.JK_Panel1.JK_Panel_CheckBox.Checked = True
               Assert.Equal(Now.Date, Module_Form_Zatowarowanie.Dok_DataOpe)
               Assert.Equal("4", Pozycje.Rows(0).Cells("Pozycje_Dostepne").Value)
               ' Unticking returns to the document date, and FA-001 shows 8 again.
               Okno.JK_Panel1.JK_Panel_CheckBox.Checked = False
               Assert.Equal("8", Pozycje.Rows(0).Cells("Pozycje_Dostepne").Value)
           End Sub)
    End Sub

    <Fact>
    Public Sub Zamienniki_i_stany_innych_magazynow_biezacej_pozycji()
        UI(Sub()
               Otworz("FS", "FS/1/2026")
               Dim _Zamienniki = Okno.JK_Panel2.DataGridView, _Stany = Okno.JK_Panel3.DataGridView
               ' Selecting a line loads its substitutes into panel 2 and its stock in other
               ' warehouses into panel 3.
               Wybierz(Pozycje, "Pozycje_Indeks", "FA-001")
               Assert.Equal({"FA-002", "FA-003"}, Kolumna(_Zamienniki, "Zamienniki_Indeks"))
               Assert.Equal({"5", "0"}, Kolumna(_Zamienniki, "Zamienniki_Dostepne"))
               Assert.Equal({"KRAKOW", "SC_POZNAN"}, Kolumna(_Stany, "Stany_Magazyn"))
               ' Ticking both checkboxes shortens each list to one entry: FA-003, which has 0
               ' available, drops out, and so does SC_POZNAN.
               Okno.JK_Panel2.JK_Panel_CheckBox.Checked = True
               Okno.JK_Panel3.JK_Panel_CheckBox.Checked = True
               Assert.Equal({"FA-002"}, Kolumna(_Zamienniki, "Zamienniki_Indeks"))
               Assert.Equal({"KRAKOW"}, Kolumna(_Stany, "Stany_Magazyn"))
               ' With the filters still on, WA-001 shows no substitutes and one other warehouse
               ' holding 9.
               Wybierz(Pozycje, "Pozycje_Indeks", "WA-001")
               Assert.Empty(Kolumna(_Zamienniki, "Zamienniki_Indeks"))
               Assert.Equal({"9"}, Kolumna(_Stany, "Stany_Dostepne"))
               ' The checkboxes are unticked at the end because every test shares the main window.
               Okno.JK_Panel2.JK_Panel_CheckBox.Checked = False
               Okno.JK_Panel3.JK_Panel_CheckBox.Checked = False
           End Sub)
    End Sub

End Class
