Imports JK_Bibliotekax_4

''' <summary>
''' The state of the open document and the three panels of Form_Zatowarowanie: the document's lines,
''' the current line's substitutes and its stock in the other warehouses.
''' </summary>
Public Module Module_Form_Zatowarowanie

    ''' <summary>The command line: a document ID, or empty to pick documents in a loop.</summary>
    Public Parameters As String = ""
    Public Dok_Numer_ID As Integer = 0
    Public Dok_Numer As String = ""
    Public Dok_Magazyn As String = ""
    Public Dok_Kontrahent As String = ""
    ''' <summary>The date stock is shown on: today or the document date, as the positions panel's check box says.</summary>
    Public Dok_DataOpe As Date
    ''' <summary>The document date.</summary>
    Public Dok_DataOpe1 As Date
    Public Start_Programu As Boolean = False
    ''' <summary>The item of the selected line, whose substitutes and stock the other panels show.</summary>
    Public Biezacy_Towar As Integer = 0
    Public Dostepne_Zamienniki As Boolean = False
    Public Dostepne_Stany As Boolean = False
    Public Generuj_WZ_pomocniczy As Boolean = False
    Public __Atrybut_Zamiennik_ZA As String = ""
    Public __Atrybut_IndeksZlozonego As String = ""
    Public __Refresh As Integer = 30
    Public __Dodawac_Ilosc_Z_Dokumentu As Boolean = False

    ''' <summary>Adds read-only text columns given as "Name|Header", hidden when the header is empty.</summary>
    Private Sub Dodaj_Kolumny(_Grid As DataGridView, _Kolumny() As String)
        For Each _Kolumna As String In _Kolumny
            Dim _Czesci() As String = _Kolumna.Split("|"c)
            _Grid.Columns.Add(_Czesci(0), _Czesci(1))
            _Grid.Columns(_Czesci(0)).ReadOnly = True
            _Grid.Columns(_Czesci(0)).Visible = _Czesci(1) <> ""
            _Grid.Columns(_Czesci(0)).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Next
    End Sub

    Private Sub Ustaw_Przycisk(_Przycisk As Button, _Obrazek As Bitmap, _Tag As String)
        _Obrazek.Tag = _Tag
        _Przycisk.Image = _Obrazek
    End Sub

    ''' <summary>The document's lines: buttons DODAJ, LUPA, KOSZ, W_GORE, W_DOL, UZUPELNIJ and the stock-date check box.</summary>
    Public Sub ustaw_JK_Panel1(_Panel As JK_Panel)
        _Panel.JK_Panel_Buttons_Count = 6
        Ustaw_Przycisk(_Panel.JK_Panel_Button4, My.Resources.W_GORE, "W_GORE")
        Ustaw_Przycisk(_Panel.JK_Panel_Button5, My.Resources.W_DOL, "W_DOL")
        Ustaw_Przycisk(_Panel.JK_Panel_Button6, My.Resources.UZUPELNIJ, "UZUPELNIJ")
        _Panel.JK_Panel_CheckBox_Visible = True
        _Panel.JK_Panel_CheckBox.Checked = False
        With _Panel.DataGridView
            .ReadOnly = True
            .Columns.Clear()
            .Columns.Add(New DataGridViewImageColumn With {.Name = "Pozycje_Obrazek", .HeaderText = "", .Width = 24})
            Dodaj_Kolumny(_Panel.DataGridView, {"Pozycje_ID|", "Pozycje_LP|Lp", "Pozycje_Indeks|Indeks", "Pozycje_Nazwa|Nazwa", "Pozycje_Ilosc|Ilość",
                          "Pozycje_JM|JM", "Pozycje_Cena|Cena", "Pozycje_Rabat|Rabat %", "Pozycje_Magazyn|Magazyn", "Pozycje_Dostepne|Dostępne",
                          "Pozycje_Ilosc_Z_Dok|Ilość z dok.", "Pozycje_Zamiennik|", "Pozycje_Zamiennik_Za|Zamiennik za", "Pozycje_Zamiennik_Magazyn|Z magazynu",
                          "Pozycje_Zlozony|", "Pozycje_IndeksZlozonego|Indeks złożonego", "Pozycje_Ean|EAN"})
            .Columns("Pozycje_Nazwa").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With
    End Sub

    ''' <summary>The current line's substitutes in the document's warehouse: button GORA, "only available" check box.</summary>
    Public Sub ustaw_JK_Panel2(_Panel As JK_Panel)
        Ustaw_Panel_Wyboru(_Panel, "Zamienniki", My.Resources.GORA, "GORA", "Pokazuj tylko dostępne zamienniki", Dostepne_Zamienniki)
    End Sub

    ''' <summary>The current line's stock in the other warehouses: button MM, "only available" check box.</summary>
    Public Sub ustaw_JK_Panel3(_Panel As JK_Panel)
        Ustaw_Panel_Wyboru(_Panel, "Stany", My.Resources.MM, "MM", "Pokazuj tylko dostępne stany", Dostepne_Stany)
        _Panel.JK_Panel_Text = "Stany na pozostałych magazynach"
    End Sub

    ''' <summary>A panel whose lines are ticked in the first column and added with its one button.</summary>
    Private Sub Ustaw_Panel_Wyboru(_Panel As JK_Panel, _Prefiks As String, _Obrazek As Bitmap, _Tag As String, _Opis As String, _Tylko_Dostepne As Boolean)
        _Panel.JK_Panel_Height = 150
        _Panel.JK_Panel_Buttons_Count = 1
        Ustaw_Przycisk(_Panel.JK_Panel_Button1, _Obrazek, _Tag)
        _Panel.JK_Panel_Button1.Enabled = False
        _Panel.JK_Panel_CheckBox_Visible = True
        _Panel.JK_Panel_CheckBox.Text = _Opis
        _Panel.JK_Panel_CheckBox.Checked = _Tylko_Dostepne
        With _Panel.DataGridView
            .Columns.Clear()
            .Columns.Add(New DataGridViewCheckBoxColumn With {.Name = _Prefiks & "_Zaznacz", .HeaderText = "", .Width = 30})
            Dodaj_Kolumny(_Panel.DataGridView, {_Prefiks & "_Indeks|Indeks", _Prefiks & "_Nazwa|Nazwa", _Prefiks & "_Magazyn|Magazyn", _Prefiks & "_Dostepne|Dostępne"})
            .Columns(_Prefiks & "_Nazwa").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' A tick counts at once, not only when the cell is left.
            AddHandler .CurrentCellDirtyStateChanged, Sub(s, e) If .IsCurrentCellDirty Then .CommitEdit(DataGridViewDataErrorContexts.Commit)
        End With
    End Sub

    ''' <summary>Availability as Timer1_Tick shows it: stock, plus the document's own quantity when Dodawac_Ilosc_Z_Dokumentu is on.</summary>
    Private Function Dostepne_Pozycji(_Dostepne As Object, _Ilosc_Z_Dok As Object) As String
        Return Format(JK_Null(_Dostepne, 0) + If(__Dodawac_Ilosc_Z_Dokumentu, _Ilosc_Z_Dok, 0), "#########0")
    End Function

    ''' <summary>(Re)loads the document's lines with their two line attributes and their availability on Dok_DataOpe.</summary>
    Public Sub Wczytaj_Elementy()
        Dim _Grid As DataGridView = Form_Zatowarowanie.JK_Panel1.DataGridView
        Dim _Pozycje As DataTable = Tabela_Select(
            "e.TrE_TwrId, e.TrE_Lp, t.Twr_Kod, t.Twr_Nazwa, e.TrE_Ilosc, t.Twr_JM, e.TrE_Cena, e.TrE_Rabat, t.Twr_Produkt, t.Twr_EAN, " &
            "coalesce(z.TrA_Wartosc, '') AS Zamiennik_Za, coalesce(s.TrA_Wartosc, '') AS IndeksZlozonego, d.Dostepne",
            "cdn.TraElem e JOIN cdn.Towary t ON t.Twr_TwrId = e.TrE_TwrId " &
            "LEFT JOIN (cdn.TraElemAtr z JOIN cdn.DefAtrybuty dz ON dz.DeA_DeAId = z.TrA_DeAId AND dz.DeA_Kod = @p1) ON z.TrA_TrEId = e.TrE_TrEId " &
            "LEFT JOIN (cdn.TraElemAtr s JOIN cdn.DefAtrybuty ds ON ds.DeA_DeAId = s.TrA_DeAId AND ds.DeA_Kod = @p2) ON s.TrA_TrEId = e.TrE_TrEId " &
            "LEFT JOIN dbo.JK_DostepneMagTwr(@p3, @p4, e.TrE_TwrId) d ON true",
            "e.TrE_TrNId = @p0", "e.TrE_Lp", False, 0, {Dok_Numer_ID, __Atrybut_Zamiennik_ZA, __Atrybut_IndeksZlozonego, Dok_DataOpe, GenerujDokumenty.Dok_Magazyn_ID})
        _Grid.Rows.Clear()
        For Each _Wiersz As DataRow In _Pozycje.Rows
            Dim _Row As DataGridViewRow = _Grid.Rows(_Grid.Rows.Add())
            _Row.Cells("Pozycje_ID").Value = _Wiersz("TrE_TwrId")
            _Row.Cells("Pozycje_LP").Value = _Wiersz("TrE_Lp")
            _Row.Cells("Pozycje_Indeks").Value = _Wiersz("Twr_Kod")
            _Row.Cells("Pozycje_Nazwa").Value = _Wiersz("Twr_Nazwa")
            _Row.Cells("Pozycje_Ilosc").Value = _Wiersz("TrE_Ilosc")
            _Row.Cells("Pozycje_JM").Value = _Wiersz("Twr_JM")
            _Row.Cells("Pozycje_Cena").Value = _Wiersz("TrE_Cena")
            _Row.Cells("Pozycje_Rabat").Value = _Wiersz("TrE_Rabat")
            _Row.Cells("Pozycje_Magazyn").Value = Dok_Magazyn
            _Row.Cells("Pozycje_Ilosc_Z_Dok").Value = _Wiersz("TrE_Ilosc")
            _Row.Cells("Pozycje_Dostepne").Value = Dostepne_Pozycji(_Wiersz("Dostepne"), _Wiersz("TrE_Ilosc"))
            _Row.Cells("Pozycje_Zamiennik_Za").Value = _Wiersz("Zamiennik_Za")
            _Row.Cells("Pozycje_Zamiennik_Magazyn").Value = ""
            ' A line added as a substitute or a recipe component carries one of the two attributes.
            _Row.Cells("Pozycje_Zamiennik").Value = _Wiersz("Zamiennik_Za") <> "" OrElse _Wiersz("IndeksZlozonego") <> ""
            _Row.Cells("Pozycje_Zlozony").Value = _Wiersz("Twr_Produkt")
            _Row.Cells("Pozycje_IndeksZlozonego").Value = _Wiersz("IndeksZlozonego")
            _Row.Cells("Pozycje_Ean").Value = _Wiersz("Twr_EAN")
        Next
        Koloruj_Cele(Form_Zatowarowanie.JK_Panel1)
    End Sub

    ''' <summary>Fills the substitutes and the other-warehouse stock of the current item (Biezacy_Towar).</summary>
    Public Sub Podstaw_Dane()
        Wypelnij(Form_Zatowarowanie.JK_Panel2, Tabela_Select("t.Twr_Kod, t.Twr_Nazwa, m.Mag_Symbol, isnull(d.Dostepne, 0) AS Dostepne",
            "cdn.TwrZamienniki z JOIN cdn.Towary t ON t.Twr_TwrId = z.TwZ_ZamId JOIN cdn.Magazyny m ON m.Mag_Symbol = @p0 " &
            "LEFT JOIN dbo.JK_DostepneMagTwr(@p1, m.Mag_MagId, t.Twr_TwrId) d ON true",
            "z.TwZ_TwrId = @p2" & If(Dostepne_Zamienniki, " AND d.Dostepne > 0", ""), "t.Twr_Kod", False, 0, {Dok_Magazyn, Dok_DataOpe, Biezacy_Towar}))
        Wypelnij(Form_Zatowarowanie.JK_Panel3, Tabela_Select("t.Twr_Kod, t.Twr_Nazwa, s.Mag_Symbol, s.Dostepne",
            "dbo.JK_Dostepne_not_MAG(@p0, (SELECT Mag_MagId FROM cdn.Magazyny WHERE Mag_Symbol = @p1)) s JOIN cdn.Towary t ON t.Twr_TwrId = s.TwrId",
            "s.TwrId = @p2" & If(Dostepne_Stany, " AND s.Dostepne > 0", ""), "s.Mag_Symbol", False, 0, {Format(Dok_DataOpe, "yyyy.MM.dd"), Dok_Magazyn, Biezacy_Towar}))
    End Sub

    Private Sub Wypelnij(_Panel As JK_Panel, _Tabela As DataTable)
        _Panel.JK_Panel_Button1.Enabled = False
        _Panel.DataGridView.Rows.Clear()
        For Each _Wiersz As DataRow In _Tabela.Rows
            _Panel.DataGridView.Rows.Add(False, _Wiersz(0), _Wiersz(1), _Wiersz(2), _Wiersz(3))
        Next
        ' No row is chosen yet: choosing one enables the button (JK_Panel_DataGridView_RowEnter).
        _Panel.DataGridView.ClearSelection()
    End Sub

    ''' <summary>The row image: goods or composite, each as itself or as a substitute.</summary>
    Public Sub Podstaw_Obrazki()
        For Each _Row As DataGridViewRow In Form_Zatowarowanie.JK_Panel1.DataGridView.Rows
            Dim _Zlozony As Boolean = JK_Null(_Row.Cells("Pozycje_Zlozony").Value, 0) = 1
            If JK_Null(_Row.Cells("Pozycje_Zamiennik").Value, False) Then
                _Row.Cells("Pozycje_Obrazek").Value = If(_Zlozony, My.Resources.ZAMIENNIK_WIRTUALNY, My.Resources.ZAMIENNIK_TOWARU)
            Else
                _Row.Cells("Pozycje_Obrazek").Value = If(_Zlozony, My.Resources.Wirtualny, My.Resources.Towar)
            End If
        Next
    End Sub

    ''' <summary>Marks the lines whose availability is below their quantity.</summary>
    Public Sub Koloruj_Cele(_Panel As JK_Panel)
        For Each _Row As DataGridViewRow In _Panel.DataGridView.Rows
            Dim _Brak As Boolean = CDec(JK_Null(_Row.Cells("Pozycje_Dostepne").Value, 0)) < CDec(JK_Null(_Row.Cells("Pozycje_Ilosc").Value, 0))
            _Row.DefaultCellStyle.BackColor = If(_Brak, Color.LightCoral, Color.Empty)
        Next
    End Sub

    ''' <summary>Totals of the positions grid in the bottom status strip.</summary>
    Public Sub Policz_Ilosci()
        Dim _Ilosc, _Netto As Decimal
        Dim _Grid As DataGridView = Form_Zatowarowanie.JK_Panel1.DataGridView
        For Each _Row As DataGridViewRow In _Grid.Rows
            Dim _Ilosc_Pozycji As Decimal = CDec(JK_Null(_Row.Cells("Pozycje_Ilosc").Value, 0))
            _Ilosc += _Ilosc_Pozycji
            _Netto += _Ilosc_Pozycji * CDec(JK_Null(_Row.Cells("Pozycje_Cena").Value, 0)) * (1 - CDec(JK_Null(_Row.Cells("Pozycje_Rabat").Value, 0)) / 100)
        Next
        Form_Zatowarowanie.SS_Dolny.Items.Clear()
        Form_Zatowarowanie.SS_Dolny.Items.Add(String.Format("Pozycji: {0}   Ilość: {1:0.##}   Wartość netto: {2:0.00}", _Grid.Rows.Count, _Ilosc, _Netto))
    End Sub

    ''' <summary>A copy of the row with its values, to be inserted into the same grid.</summary>
    Public Function CloneDataGridViewRowWithValues(_Row As DataGridViewRow, _Grid As DataGridView) As DataGridViewRow
        Dim _Kopia As New DataGridViewRow
        _Kopia.CreateCells(_Grid)
        For i As Integer = 0 To _Row.Cells.Count - 1
            _Kopia.Cells(i).Value = _Row.Cells(i).Value
        Next
        Return _Kopia
    End Function

End Module
