' Loads one CDN.TraNag document whose TrN_Bufor is 1 into the JK_Panel1 grid. It lets the user add
' replacement items, stock from other warehouses or recipe components under a chosen line, and
' Button_Zapisz then runs GenerujDokumenty.Generuj_Dokumenty. The document ID comes from the
' command line or, when there is none, from a selection dialog. In that second mode, closing or
' saving does not quit; it hides the form and asks for the next document. Load and
' Form_Zatowarowanie_Zamknij follow the same order: Wywolaj_Dokument fills the shared document
' fields, then the expansion flag is decided, then composite lines may be expanded automatically.
' Timer1 periodically recomputes every line's Pozycje_Dostepne.
Imports JK_Bibliotekax_4

''' <summary>
''' Much of the state lives in shared fields such as Dok_Numer_ID, Dok_Numer, Dok_Kontrahent,
''' Dok_Magazyn, Dok_DataOpe, Parameters and Biezacy_Towar. Wywolaj_Dokument fills the document
''' fields, and the expansion logic, the dialog paths and Timer1_Tick read them, so Wywolaj_Dokument
''' has to run before any of those.
''' </summary>
Public Class Form_Zatowarowanie

    ''' <summary>
    ''' Document ID handed over by the selection dialog. Wywolaj_Dokument reads it only after
    ''' Form_Wybor_Dokumentu.ShowDialog returns OK, so the chosen ID must be stored here before that
    ''' dialog closes with OK. Otherwise the previous ID, or 0 on the first run, is loaded.
    ''' </summary>
    Public Form_Wybor_Dokumentu_DokID As Integer = 0

    ''' <summary>
    ''' Registers the configurable settings, then runs the connection and SQL setup, and stops the
    ''' process when that setup leaves Tag False.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Each setting name registered here with its default is read back later by
        ' JK_Rejestry.Rejestr_Odczytaj using the very same string, so renaming one means changing
        ' every read of it too. The Tak/Nie values are compared upper-cased against TAK, so Tak
        ' and tak behave alike.
        MyApp_Par_Dodatkowe.AddNew("Atrybut_Zamiennik_ZA", "ZAMMIENNIK_ZA")
        MyApp_Par_Dodatkowe.AddNew("Atrybut_IndeksZlozonego", "INDEKS_ZLOZONY")
        ' Default refresh period in seconds. Load clamps whatever is stored to the range of
        ' NumericUpDown1 before using it for Timer1.
        MyApp_Par_Dodatkowe.AddNew("Refresh", "999")
        MyApp_Par_Dodatkowe.AddNew("Dodawac_Ilosc_Z_Dokumentu", "0")
        MyApp_Par_Dodatkowe.AddNew("Auto uzupełnianie towarów złożonych <Tak/Nie>", "Tak", "", JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.ComboBox, New String() {"Tak", "Nie"})
        MyApp_Par_Dodatkowe.AddNew("Stan magazynowy dla receptur: TAK - Pobieraj magazyn z pozycji receptur / NIE - pobieraj magazyn z dokumentu", "NIE", "", JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.ComboBox, New String() {"Tak", "Nie"})
        MyApp_Par_Dodatkowe.AddNew("Podstawiaj indeks towaru z receptury zamiast indeksu towaru złożonego <Tak/Nie>", "Tak", "", JK_Struktury.MyApp_Par_Dodatkowe_Class.Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.ComboBox, New String() {"Tak", "Nie"})
        MyApp_Par_Dodatkowe.AddNew("Atrybut (dokumentu) określający czy dokument został 'rozbity' nakładką <Kod atrybutu>", "DOK_ROZBITY")
        ' The document-type settings are compared with the document number's prefix up to and
        ' including its first slash, so a value must end in a slash, as RO/ does, to match
        ' anything.
        MyApp_Par_Dodatkowe.AddNew("Typ dokumentu, w którym należy rozbić pozycje złożone na towary proste", "RO/")
        MyApp_Par_Dodatkowe.AddNew("Typ dokumentu, w którym należy skasować towary proste i pozostawić złożone", "FS/")
        ' When the loaded document has this prefix and already carries the split attribute with
        ' TAK, Wywolaj_Dokument disables TableLayoutPanel1 and with it every control inside.
        MyApp_Par_Dodatkowe.AddNew("Typ dokumentu, który należy przekształcić do FS", "WZ/")
        JK_Funkcje_Graficzne.JK_Dodaj_Handler_MouseEnter_Leave(Me)
        Ustal_Connection(Me, False, "KB;KP", True)
        Funkcje_SQL()
        ' Tag is examined only after the connection and SQL setup; when it compares equal to
        ' False, End stops the whole process here, before Load runs.
        If Me.Tag = False Then End
    End Sub

    ''' <summary>
    ''' Prepares a value for insertion between single quotes in the SQL texts built below. Nothing
    ''' and DBNull become an empty string, and each single quote is doubled, so AB'C becomes AB''C
    ''' and stays one literal.
    ''' </summary>
    Private Shared Function Sql_Tekst(ByVal _wartosc As Object) As String
        If IsNothing(_wartosc) OrElse IsDBNull(_wartosc) Then Return ""
        Return _wartosc.ToString.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Finishes the current document. In selection-dialog mode the form is not closed but reloaded
    ''' with the next chosen document, repeating the expansion steps of Load; in command-line mode
    ''' the process ends.
    ''' </summary>
    Private Sub Form_Zatowarowanie_Zamknij()
        If Parameters.ToString.Trim = "" Then
            Hide()
            ' Wywolaj_Dokument asks for another document here and ends the process if the dialog
            ' is cancelled, so the form stays hidden until a new document and its grid are loaded.
            Wywolaj_Dokument()

            ' The prefix is taken with Mid up to the first slash: for number RO/15/A, InStr gives
            ' 3 and Mid returns RO/. A number without a slash gives InStr 0 and an empty prefix,
            ' which matches only an empty setting. The setting is trimmed and upper-cased, while
            ' the number's prefix is used as stored.
            If JK_Rejestry.Rejestr_Odczytaj("Typ dokumentu, w którym należy rozbić pozycje złożone na towary proste", False).ToString.Trim.ToUpper = Mid(Dok_Numer, 1, InStr(Dok_Numer, "/")) Then
                ' Looks for the split attribute with value TAK on this document. Finding one turns
                ' expansion off, so a document already marked is not expanded again; finding none
                ' allows it. The attribute code from the setting is upper-cased, and the value is
                ' compared through UPPER.
                Dim _tablica_atr As DataTable = Tabela_Select("UPPER(DAt_WartoscTxt) AS DAt_WartoscTxt", "CDN.DokAtrybuty", "(DAt_Kod = '" & Sql_Tekst((JK_Rejestry.Rejestr_Odczytaj("Atrybut (dokumentu) określający czy dokument został 'rozbity' nakładką <Kod atrybutu>", False)).ToString.ToUpper.Trim) & "') AND (UPPER(DAt_WartoscTxt) = N'TAK') AND (DAt_TrNId = " & Dok_Numer_ID & ")", "", False)
                If _tablica_atr.Rows.Count = 0 Then
                    GenerujDokumenty._Czy_Mozna_Rozbic_Zlozone = True
                Else
                    GenerujDokumenty._Czy_Mozna_Rozbic_Zlozone = False
                End If
            Else
                GenerujDokumenty._Czy_Mozna_Rozbic_Zlozone = False
            End If

            ' Automatic expansion needs both the flag just decided and the auto-complete setting
            ' at Tak. Otherwise composite lines stay as loaded and can still be expanded by hand
            ' with the UZUPELNIJ action.
            If GenerujDokumenty._Czy_Mozna_Rozbic_Zlozone Then
                If JK_Rejestry.Rejestr_Odczytaj("Auto uzupełnianie towarów złożonych <Tak/Nie>", False).ToString.ToUpper = "TAK" Then
                    For Each _row As DataGridViewRow In JK_Panel1.DataGridView.Rows
                        ' A line counts as composite only when Pozycje_Zlozony equals 1. Rows with
                        ' any other value, including the -1 written for unknown items, are passed
                        ' over.
                        If _row.Cells("Pozycje_Zlozony").Value = 1 Then
                            ' rozwin_towary_zlozone clones SelectedRows(0) and inserts after it,
                            ' so the row must be selected before the call to become the source of
                            ' its components.
                            JK_Panel1.DataGridView.Rows(_row.Index).Selected = True
                            rozwin_towary_zlozone(CType(_row.Cells("Pozycje_Indeks").Value, String))
                        End If
                    Next
                End If
            End If


            Show()
        Else
            End
        End If

    End Sub

    Private Sub Form_Zatowarowanie_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Closes the selection dialog if it is still open when this form gains focus, so the two
        ' never stay visible together.
        If Form_Wybor_Dokumentu.Visible Then Form_Wybor_Dokumentu.Close()
    End Sub

    Private Sub Form_Zatowarowanie_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' In selection-dialog mode the close is cancelled and turned into loading the next
        ' document; with a command-line ID the form closes normally.
        If Parameters.ToString.Trim = "" Then
            e.Cancel = True
            Form_Zatowarowanie_Zamknij()
        End If

    End Sub

    ''' <summary>
    ''' Prepares the panels and the refresh timer, reads the command line, loads the first document
    ''' and then expands composite lines if allowed. Parameters must be set before Wywolaj_Dokument,
    ''' and the document number must be known before the expansion check.
    ''' </summary>
    Private Sub JK_Zatowarowanie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SS_Dolny.Visible = True
        SS_Gorny.Visible = True

        _Czy_Wersja_Demo = _Czy_Wersja_Demo

        JK_Panel1.JK_Panel_Wolajacy = Me
        JK_Panel1.JK_Panel_Button_Zwin_Rozwin_Visible = False
        JK_Panel2.JK_Panel_Wolajacy = Me
        JK_Panel2.JK_Panel_Button_Zwin_Rozwin_Visible = True
        JK_Panel3.JK_Panel_Wolajacy = Me
        JK_Panel3.JK_Panel_Button_Zwin_Rozwin_Visible = True

        __Atrybut_Zamiennik_ZA = JK_Rejestry.Rejestr_Odczytaj("Atrybut_Zamiennik_ZA", False)
        __Atrybut_IndeksZlozonego = JK_Rejestry.Rejestr_Odczytaj("Atrybut_IndeksZlozonego", False)
        ' The interval is held to NumericUpDown1's 10 to 999 seconds. Example: 30 gives a timer
        ' interval of 30000 ms, and a stored 5 gives 10000 ms.
        __Refresh = Math.Min(NumericUpDown1.Maximum, JK_MAX(NumericUpDown1.Minimum, CInt(JK_Rejestry.Rejestr_Odczytaj("Refresh", False))))
        ' Only the exact stored text 1 sets this flag. Timer1_Tick uses it to decide whether the
        ' quantity already on the document counts toward Pozycje_Dostepne.
        __Dodawac_Ilosc_Z_Dokumentu = IIf(JK_Rejestry.Rejestr_Odczytaj("Dodawac_Ilosc_Z_Dokumentu", False) = "1", True, False)
        ' The interval is in milliseconds, hence the factor of 1000. The timer starts before any
        ' document is loaded.
        Timer1.Interval = __Refresh * 1000
        Timer1.Enabled = True
        ' Setting the value raises ValueChanged, which writes the same interval again.
        NumericUpDown1.Value = __Refresh

        ustaw_JK_Panel1(JK_Panel1)
        ustaw_JK_Panel2(JK_Panel2)
        ustaw_JK_Panel3(JK_Panel3)

        ' Command() returns the command-line text. A blank value selects the selection-dialog mode
        ' that is checked throughout the form; any other text must be a numeric document ID.
        Parameters = Command()

        Wywolaj_Dokument()

        ' Same check and expansion as in Form_Zatowarowanie_Zamknij, which repeats it for each
        ' further document. A change to one copy needs the same change in the other.
        If JK_Rejestry.Rejestr_Odczytaj("Typ dokumentu, w którym należy rozbić pozycje złożone na towary proste", False).ToString.Trim.ToUpper = Mid(Dok_Numer, 1, InStr(Dok_Numer, "/")) Then
            Dim _tablica_atr As DataTable = Tabela_Select("UPPER(DAt_WartoscTxt) AS DAt_WartoscTxt", "CDN.DokAtrybuty", "(DAt_Kod = '" & Sql_Tekst((JK_Rejestry.Rejestr_Odczytaj("Atrybut (dokumentu) określający czy dokument został 'rozbity' nakładką <Kod atrybutu>", False)).ToString.ToUpper.Trim) & "') AND (UPPER(DAt_WartoscTxt) = N'TAK') AND (DAt_TrNId = " & Dok_Numer_ID & ")", "", False)
            If _tablica_atr.Rows.Count = 0 Then
                GenerujDokumenty._Czy_Mozna_Rozbic_Zlozone = True
            Else
                GenerujDokumenty._Czy_Mozna_Rozbic_Zlozone = False
            End If
        Else
            GenerujDokumenty._Czy_Mozna_Rozbic_Zlozone = False
        End If


        If GenerujDokumenty._Czy_Mozna_Rozbic_Zlozone Then
            If JK_Rejestry.Rejestr_Odczytaj("Auto uzupełnianie towarów złożonych <Tak/Nie>", False).ToString.ToUpper = "TAK" Then
                For Each _row As DataGridViewRow In JK_Panel1.DataGridView.Rows
                    If _row.Cells("Pozycje_Zlozony").Value = 1 Then
                        JK_Panel1.DataGridView.Rows(_row.Index).Selected = True
                        rozwin_towary_zlozone(CType(_row.Cells("Pozycje_Indeks").Value, String))
                    End If
                Next
            End If
        End If


    End Sub

    ''' <summary>
    ''' Expands a composite line without showing Form__Ilosc. It picks a recipe for the item code,
    ''' lets Form__Ilosc fill its component grid, caps each component quantity at Dostepne, and
    ''' inserts one line under the selected JK_Panel1 row for each positive quantity.
    ''' </summary>
    Private Sub rozwin_towary_zlozone(ByVal _twr_KOD As String)


        ' The dialog is prepared exactly as for the UZUPELNIJ action, but only its grid is used
        ' here; the dialog itself is never shown.
        Form__Ilosc.Text = "Uzupełnianie o indeksy fizyczne dla kontrahenta: " & Dok_Kontrahent
        Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Rows.Clear()

        Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Magazyn").Visible = False
        Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Dostepne").Visible = True

        ' GroupBox1 is shown only in the recipe paths, here and under UZUPELNIJ; the GORA and MM
        ' paths hide it.
        Form__Ilosc.GroupBox1.Visible = True

        ' The customer-specific recipe is tried first. The recipe for 'WSZYSCY' is used only when
        ' the customer has none. If neither exists the method returns here, and the grid and
        ' Podstaw_Dane are left untouched.
        ' Mono reads the new list at the old index while binding it: unbound first, as .NET starts it.
        Form__Ilosc.ComboBox1.DataSource = Nothing
        ' Recipes are matched by item code and by Pdr_Kod equal to the document's customer code.
        Dim _tablica_receptur As DataTable = Tabela_Select("CDN.ProdReceptury.*, CDN.Towary.*", "CDN.ProdReceptury INNER JOIN CDN.Towary ON CDN.ProdReceptury.PdR_TwrId = CDN.Towary.Twr_TwrId", "Twr_Kod='" & Sql_Tekst(_twr_KOD.Trim) & "' and (Pdr_Kod='" & Sql_Tekst(Dok_Kontrahent.Trim) & "')", "", False)
        If _tablica_receptur.Rows.Count > 0 Then
            Form__Ilosc.ComboBox1.DataSource = _tablica_receptur
        Else
            _tablica_receptur = Tabela_Select("CDN.ProdReceptury.*, CDN.Towary.*", "CDN.ProdReceptury INNER JOIN CDN.Towary ON CDN.ProdReceptury.PdR_TwrId = CDN.Towary.Twr_TwrId", "Twr_Kod='" & Sql_Tekst(_twr_KOD.Trim) & "' and (Pdr_Kod='WSZYSCY')", "", False)
            If _tablica_receptur.Rows.Count > 0 Then
                Form__Ilosc.ComboBox1.DataSource = _tablica_receptur
            Else
                Exit Sub
            End If
        End If

        ' DisplayMember and ValueMember must name columns returned by the recipe query, here
        ' Pdr_Nazwa and PDR_PDRID.
        Form__Ilosc.ComboBox1.DisplayMember = "Pdr_Nazwa"
        Form__Ilosc.ComboBox1.ValueMember = "PDR_PDRID"
        Form__Ilosc.ComboBox1.Text = Dok_Kontrahent
        ' Setting -1 and then 0 guarantees an index change even when the first recipe was already
        ' selected, so ComboBox1's selection-change handling runs before the grid is read below.
        ' When the customer has several recipes, only the first row returned is used.
        Form__Ilosc.ComboBox1.SelectedIndex = -1
        Form__Ilosc.ComboBox1.SelectedIndex = 0

        Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Refresh()

        ' Each component row of Form__Ilosc gives at most one new line. Every line is inserted
        ' right after the source row, so they appear in reverse order: components A then B end up
        ' as source, B, A.
        For Each _pozycja As DataGridViewRow In Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Rows
            ' Caps the quantity at Dostepne. DodacIlosc 5 with Dostepne 3 becomes 3, and with
            ' Dostepne 0 it becomes 0, which the next check then skips.
            If _pozycja.Cells("DodacIlosc").Value > _pozycja.Cells("Dostepne").Value Then _pozycja.Cells("DodacIlosc").Value = _pozycja.Cells("Dostepne").Value
            ' A component with no stock left is skipped, as in the paths with a dialog.
            If Not IsNothing(_pozycja.Cells("DodacIlosc").Value) AndAlso _pozycja.Cells("DodacIlosc").Value > 0 Then
                ' The source is SelectedRows(0), the composite line selected by the caller; its
                ' index is read again for each component.
                Dim _numer_wiersza As Integer = JK_Panel1.DataGridView.SelectedRows(0).Index
                ' Cells not set below keep what CloneDataGridViewRowWithValues put into the new
                ' row.
                Dim _nowy_row As DataGridViewRow = CloneDataGridViewRowWithValues(JK_Panel1.DataGridView.SelectedRows(0), JK_Panel1.DataGridView)
                ' The component is looked up in CDN.Towary by its code to take its product flag,
                ' unit, EAN and, if configured, its ID.
                Dim _tablica_towary As DataTable = Tabela_Select("*", "CDN.Towary", "Twr_Kod='" & Sql_Tekst(_pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Indeks").Index).Value) & "'", "", False)

                If _tablica_towary.Rows.Count > 0 Then
                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zlozony").Index).Value = _tablica_towary.Rows(0)("Twr_Produkt")
                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_JM").Index).Value = _tablica_towary.Rows(0)("Twr_JM")
                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ean").Index).Value = _tablica_towary.Rows(0)("Twr_EAN")
                    ' With the setting Tak the new line's Pozycje_ID becomes the component's own
                    ' Twr_TwrID. With Nie it keeps the ID from the clone, and that ID is also the
                    ' one Timer1_Tick passes to dbo.JK_DostepneMagTwr for this line.
                    If JK_Rejestry.Rejestr_Odczytaj("Podstawiaj indeks towaru z receptury zamiast indeksu towaru złożonego <Tak/Nie>", False).ToString.ToUpper = "TAK" Then
                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_ID").Index).Value = _tablica_towary.Rows(0)("Twr_TwrID")
                    Else
                        ' NIC
                    End If
                Else
                    ' An unknown component code is marked with -1 in the product flag, unit, price
                    ' and EAN cells. The price is overwritten further down by the source line's
                    ' price, and -1 in Pozycje_Zlozony keeps the line from being treated as
                    ' composite.
                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zlozony").Index).Value = -1
                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_JM").Index).Value = -1
                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Cena").Index).Value = -1
                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ean").Index).Value = -1
                End If

                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zamiennik").Index).Value = True
                ' Components share the source line's LP value.
                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_LP").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_LP").Value
                ' Pozycje_IndeksZlozonego keeps the topmost composite code. If the source line
                ' already names a composite, that code is passed on; otherwise the source line's
                ' own code is used. Expanding X gives components with X here, and expanding one of
                ' those again still records X.
                If JK_Null(JK_Nothing(JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_IndeksZlozonego").Value, "")) <> "" Then _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_IndeksZlozonego").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_IndeksZlozonego").Value Else _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_IndeksZlozonego").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Indeks").Value
                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Indeks").Index).Value = _pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Indeks").Index).Value
                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Nazwa").Index).Value = _pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Nazwa").Index).Value
                ' Format with #########0 gives a whole-number string without thousands separators,
                ' so 2.4 is stored as 2 and 12345 as 12345.
                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ilosc").Index).Value = Format(_pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("DodacIlosc").Index).Value, "#########0")
                ' Components take the document's warehouse. Pozycje_Zamiennik_Magazyn is not set
                ' here, so Timer1_Tick uses whatever the clone holds for it.
                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Magazyn").Index).Value = Dok_Magazyn
                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Cena").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Cena").Value
                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Dostepne").Index).Value = Format(_pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Dostepne").Index).Value, "#########0")
                ' Zero here means the document quantity adds nothing to this line in Timer1_Tick,
                ' even with __Dodawac_Ilosc_Z_Dokumentu on.
                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ilosc_Z_Dok").Index).Value = 0

                JK_Panel1.DataGridView.Rows.Insert(_numer_wiersza + 1, _nowy_row)
            End If
        Next


        ' The sequence Refresh, Podstaw_Obrazki, Policz_Ilosci and Koloruj_Cele on the first
        ' control of TableLayoutPanel1 follows each insertion of lines in this form.
        JK_Panel1.DataGridView.Refresh()
        Podstaw_Obrazki()
        Policz_Ilosci()
        Koloruj_Cele(TableLayoutPanel1.Controls(0))

        ' GenerujDokumenty._Czy_Dodawac_Atr_Rozbicia is set only by recipe expansion, here and
        ' under UZUPELNIJ, never by the GORA or MM paths, and nothing in this form sets it back to
        ' False.
        GenerujDokumenty._Czy_Dodawac_Atr_Rozbicia = True
        Podstaw_Dane()

    End Sub

    ''' <summary>
    ''' Decides which document to load and checks it. It then fills the shared document fields and
    ''' the main grid, and finally enables or disables TableLayoutPanel1 for that document.
    ''' </summary>
    Private Sub Wywolaj_Dokument()
        If Parameters.ToString.Trim = "" Then
            ' Without a command-line ID the document comes from the selection dialog. Cancelling
            ' it ends the process, because End exits at once and skips FormClosing.
            ' Mono keeps the last run's OK, so the close box would not cancel; .NET starts with None.
            Form_Wybor_Dokumentu.DialogResult = DialogResult.None
            If Form_Wybor_Dokumentu.ShowDialog(Me) <> DialogResult.OK Then
                End
            End If

            Dok_Numer_ID = Form_Wybor_Dokumentu_DokID
        Else
            ' In command-line mode the parameter text is the TrN_TrNId itself; CInt raises an
            ' error on non-numeric text such as 12A.
            Dok_Numer_ID = CInt(Parameters.ToString.Trim)
        End If


        ' Start_Programu is True only while the grid is being loaded. It is copied into each
        ' panel's JK_Panel_Shown and set back to False once loading ends.
        Start_Programu = True
        JK_Panel1.JK_Panel_Shown = Start_Programu
        JK_Panel2.JK_Panel_Shown = Start_Programu
        JK_Panel3.JK_Panel_Shown = Start_Programu


        ' The document is joined to its entity by TrN_PodID and to its source warehouse by
        ' TrN_MagZrdId. A document missing either link returns no row and ends the program the
        ' same way as a missing document.
        Dim _select As String = "CDN.TraNag INNER JOIN CDN.PodmiotyView ON CDN.PodmiotyView.Pod_PodId = CDN.TraNag.TrN_PodID INNER JOIN CDN.Magazyny ON CDN.TraNag.TrN_MagZrdId = CDN.Magazyny.Mag_MagId"
        Dim _tablica_dok As DataTable = Tabela_Select("TrN_Bufor, TrN_NumerPelny, Mag_Symbol, Pod_Kod, TrN_DataOpe, TrN_MagZrdId", _select, "Trn_TrnID=" & Dok_Numer_ID, "", False)
        If _tablica_dok.Rows.Count <= 0 Then
            JK_Komunikat(JK_Funkcje_Graficzne._Tlo.Pomaranczowy, JK_Funkcje_Graficzne._Ikona.Uwaga, _
                        "Uwaga", "Nie znalazłem dokumentu," & "|kończę pracę!")
            End
        End If

        ' Only documents with TrN_Bufor equal to 1 are accepted; any other value shows the message
        ' with the document number and ends the process.
        If _tablica_dok.Rows(0)("TrN_Bufor") <> 1 Then
            JK_Komunikat(JK_Funkcje_Graficzne._Tlo.Pomaranczowy, JK_Funkcje_Graficzne._Ikona.Uwaga, _
                        "Uwaga", "Dokument :" & (_tablica_dok.Rows(0)("TrN_NumerPelny")) & "|nie jest w buforze," & "|kończę pracę!")
            End
        End If

        ' Dok_Magazyn becomes the default warehouse for new lines and for Timer1_Tick,
        ' Dok_Kontrahent selects recipes and prices, and Dok_Numer drives the document-type
        ' checks.
        Dok_Magazyn = _tablica_dok.Rows(0)("Mag_Symbol")
        GenerujDokumenty.Dok_Magazyn_ID = _tablica_dok.Rows(0)("TrN_MagZrdId")
        Dok_Kontrahent = _tablica_dok.Rows(0)("Pod_Kod")
        Dok_Numer = _tablica_dok.Rows(0)("TrN_NumerPelny")
        Dok_DataOpe1 = _tablica_dok.Rows(0)("TrN_DataOpe")
        ' Dok_DataOpe1 keeps the document date for the checkbox caption and for switching back.
        ' Dok_DataOpe is the date passed to the availability function, and it is today when the
        ' JK_Panel1 checkbox is ticked.
        If JK_Panel1.JK_Panel_CheckBox.Checked Then Dok_DataOpe = Now.Date Else Dok_DataOpe = Dok_DataOpe1

        Me.Text = "Zatowarowanie dla klienta " & Dok_Kontrahent & "   [ver." & My.Application.Info.Version.ToString & "]"

        JK_Panel1.JK_Panel_Text = "Lista pozycji dokumentu: " & Dok_Numer

        JK_Panel1.JK_Panel_CheckBox.Text = "Pokazuj stany na dzisiaj / nie zaznaczone - na dzień wystawienia dokumentu (" & Dok_DataOpe1 & ")"
        ' JK_Panel1 is hidden while its grid is refilled, and shown again after Podstaw_Obrazki
        ' and Policz_Ilosci have run.
        JK_Panel1.Hide()

        Wczytaj_Elementy()
        Policz_Ilosci()
        Podstaw_Obrazki()
        JK_Panel1.DataGridView.Refresh()
        JK_Panel1.Show()

        JK_Panel2.JK_Panel_Text = "Lista zamienników na magazynie: " & Dok_Magazyn

        Start_Programu = False
        JK_Panel1.JK_Panel_Shown = Start_Programu
        JK_Panel2.JK_Panel_Shown = Start_Programu
        JK_Panel3.JK_Panel_Shown = Start_Programu

        ' No line stays selected after loading; the actions that need a line check
        ' SelectedRows.Count first.
        JK_Panel1.DataGridView.ClearSelection()


        ' For documents of the type in the setting registered with default WZ/, having the split
        ' attribute TAK disables TableLayoutPanel1. Every other document, of any type, gets it
        ' enabled, which also undoes a disable left over from the previous document.
        If JK_Rejestry.Rejestr_Odczytaj("Typ dokumentu, który należy przekształcić do FS", False).ToString.Trim.ToUpper = Mid(Dok_Numer, 1, InStr(Dok_Numer, "/")) Then
            Dim _tablica_atr As DataTable = Tabela_Select("UPPER(DAt_WartoscTxt) AS DAt_WartoscTxt", "CDN.DokAtrybuty", "(DAt_Kod = '" & Sql_Tekst((JK_Rejestry.Rejestr_Odczytaj("Atrybut (dokumentu) określający czy dokument został 'rozbity' nakładką <Kod atrybutu>", False)).ToString.ToUpper.Trim) & "') AND (UPPER(DAt_WartoscTxt) = N'TAK') AND (DAt_TrNId = " & Dok_Numer_ID & ")", "", False)
            If _tablica_atr.Rows.Count <> 0 Then
                TableLayoutPanel1.Enabled = False
            Else
                TableLayoutPanel1.Enabled = True
            End If

        Else
            TableLayoutPanel1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs the same finishing step as closing the window.
    ''' </summary>
    Private Sub Button_Zamknij_Click(sender As System.Object, e As System.EventArgs)
        Form_Zatowarowanie_Zamknij()
    End Sub

    ''' <summary>
    ''' Handles all the toolbar actions in one place. The action is the Tag of the clicked button's
    ''' Image, so the sender must be a Button whose image is tagged with one of the names compared
    ''' below. Every branch, a cancelled dialog and an unknown tag all end with Podstaw_Dane.
    ''' </summary>
    Public Sub JK_Panel_Button_Klik(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim _Akcja As Object
        Dim _Przycisk As Button

        _Przycisk = sender

        _Akcja = _Przycisk.Image.Tag

        If _Akcja = "DODAJ" Then
            ' Form_Cennik gets the selected line's Pozycje_ID, or -1 when no line is selected.
            If JK_Panel1.DataGridView.SelectedRows.Count > 0 Then Form_Cennik._Biezacy_TwrID = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_ID").Value Else Form_Cennik._Biezacy_TwrID = -1

            ' Its grid is unbound before the dialog opens, so rows bound at an earlier opening are
            ' not shown.
            Form_Cennik.JK_Panel1.DataGridView.DataSource = Nothing

            Form_Cennik.ShowDialog(Me)

            ' Once the price-list dialog closes, Pozycje_Dostepne is recomputed at once by calling
            ' the timer handler directly instead of waiting for the next tick.
            Timer1_Tick(sender, e)
        Else
            If _Akcja = "LUPA" AndAlso JK_Panel1.DataGridView.SelectedRows.Count > 0 Then
                Form_Ilosc_Pozycji.ShowDialog(Me)
            Else
                If _Akcja = "KOSZ" AndAlso JK_Panel1.DataGridView.SelectedRows.Count > 0 Then
                    ' The line is removed only when JK_Komunikat returns Wybor_Button1; any other
                    ' answer keeps it.
                    If JK_Komunikat(JK_Funkcje_Graficzne._Tlo.Pomaranczowy, JK_Funkcje_Graficzne._Ikona.Uwaga, _
                    "Uwaga", "Potwierdź usunięcie pozycji:|" & "|Indeks: " & JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Indeks").Value.ToString & "|Nazwa: " & JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Nazwa").Value.ToString, "", JK_Funkcje_Graficzne._Button_Ikona.kx_no2_small, "", JK_Funkcje_Graficzne._Button_Ikona.kx_swich_on3, True, -1, , -1) = JK_Komunikat_DialogResult_Enum.Wybor_Button1 Then
                        JK_Panel1.DataGridView.Rows.Remove(JK_Panel1.DataGridView.SelectedRows(0))
                        JK_Panel1.DataGridView.Refresh()
                        Policz_Ilosci()
                    End If
                Else
                    If _Akcja = "W_GORE" AndAlso JK_Panel1.DataGridView.SelectedRows.Count > 0 Then
                        ' Moves the line up by inserting a copy one row higher and removing the
                        ' original. For the line at index 3, the copy goes to 2, the original
                        ' shifts to 4 and is removed, and the copy at 2 is selected. The first
                        ' line does not move.
                        If JK_Panel1.DataGridView.SelectedRows(0).Index > 0 Then
                            Dim indx As Integer = JK_Panel1.DataGridView.SelectedRows(0).Index - 1
                            JK_Panel1.DataGridView.Rows.Insert(JK_Panel1.DataGridView.SelectedRows(0).Index - 1, CloneDataGridViewRowWithValues(JK_Panel1.DataGridView.SelectedRows(0), JK_Panel1.DataGridView))
                            JK_Panel1.DataGridView.Rows.Remove(JK_Panel1.DataGridView.SelectedRows(0))
                            JK_Panel1.DataGridView.Rows(indx).Selected = True
                            JK_Panel1.DataGridView.Refresh()
                            Podstaw_Obrazki()
                        End If
                    Else
                        If _Akcja = "W_DOL" AndAlso JK_Panel1.DataGridView.SelectedRows.Count > 0 Then
                            ' Moves the line down. For index 3, the copy goes to 5 and the
                            ' original at 3 is removed, so the copy slides to 4, which is then
                            ' selected. The last line, at RowCount - 1, does not move.
                            If JK_Panel1.DataGridView.SelectedRows(0).Index < JK_Panel1.DataGridView.RowCount - 1 Then
                                Dim indx As Integer = JK_Panel1.DataGridView.SelectedRows(0).Index + 1
                                JK_Panel1.DataGridView.Rows.Insert(JK_Panel1.DataGridView.SelectedRows(0).Index + 2, CloneDataGridViewRowWithValues(JK_Panel1.DataGridView.SelectedRows(0), JK_Panel1.DataGridView))
                                JK_Panel1.DataGridView.Rows.Remove(JK_Panel1.DataGridView.SelectedRows(0))
                                JK_Panel1.DataGridView.Rows(indx).Selected = True
                                JK_Panel1.DataGridView.Refresh()
                                Podstaw_Obrazki()
                            End If
                        Else
                            ' Adds replacement items checked in JK_Panel2 under the selected line,
                            ' with the quantities entered in Form__Ilosc.
                            If _Akcja = "GORA" Then
                                Form__Ilosc.Text = "Dodaj zamiennik"
                                Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Rows.Clear()

                                Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Magazyn").Visible = False
                                Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Dostepne").Visible = True

                                Form__Ilosc.GroupBox1.Visible = False


                                For Each _pozycja As DataGridViewRow In JK_Panel2.DataGridView.Rows
                                    ' Column 0 of JK_Panel2 is the check column; only rows whose
                                    ' value is True are offered in the dialog.
                                    If _pozycja.Cells(0).Value = True Then  ' tylko zaznaczone
                                        ' Przepisz do form _Ilosc pozycje do dodania
                                        Dim _numer_wiersza As Integer = Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Rows.Add
                                        For Each col As DataGridViewColumn In Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns
                                            ' Copies each dialog column that has a counterpart
                                            ' with the Zamienniki_ prefix, for example Indeks from
                                            ' Zamienniki_Indeks. The column indexer returns
                                            ' Nothing for an unknown name, so the TypeOf test is
                                            ' False and that cell stays empty.
                                            If TypeOf JK_Panel2.DataGridView.Columns("Zamienniki_" & col.Name) Is DataGridViewColumn Then Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Rows(_numer_wiersza).Cells(col.Name).Value = _pozycja.Cells("Zamienniki_" & col.Name).Value
                                        Next
                                    End If
                                Next
                                Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Refresh()
                                ' Lines are added only when the dialog returns OK; rows with no
                                ' quantity, or with a quantity of 0 or less, are skipped.
                                If Form__Ilosc.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                                    For Each _pozycja As DataGridViewRow In Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Rows
                                        If Not IsNothing(_pozycja.Cells("DodacIlosc").Value) Then
                                            If _pozycja.Cells("DodacIlosc").Value > 0 Then
                                                Dim _numer_wiersza As Integer = JK_Panel1.DataGridView.SelectedRows(0).Index
                                                Dim _nowy_row As DataGridViewRow = CloneDataGridViewRowWithValues(JK_Panel1.DataGridView.SelectedRows(0), JK_Panel1.DataGridView)
                                                Dim _tablica_towary As DataTable = Tabela_Select("*", "CDN.Towary", "Twr_Kod='" & Sql_Tekst(_pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Indeks").Index).Value) & "'", "", False)

                                                If _tablica_towary.Rows.Count > 0 Then
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zlozony").Index).Value = _tablica_towary.Rows(0)("Twr_Produkt")
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_JM").Index).Value = _tablica_towary.Rows(0)("Twr_JM")
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ean").Index).Value = _tablica_towary.Rows(0)("Twr_EAN")
                                                    ' Unlike the recipe and warehouse paths, this path
                                                    ' always replaces Pozycje_ID with the replacement's
                                                    ' own ID, whatever the substitution setting says.
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_ID").Index).Value = _tablica_towary.Rows(0)("Twr_TwrID")
                                                Else
                                                    ' For an unknown code the price is not marked with
                                                    ' -1 here; it is taken from the source line below in
                                                    ' any case.
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zlozony").Index).Value = -1
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_JM").Index).Value = -1
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ean").Index).Value = -1
                                                End If

                                                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zamiennik").Index).Value = True
                                                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_LP").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_LP").Value
                                                If JK_Null(JK_Nothing(JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_IndeksZlozonego").Value, "")) <> "" Then _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_IndeksZlozonego").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_IndeksZlozonego").Value Else _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_IndeksZlozonego").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Indeks").Value
                                                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Indeks").Index).Value = _pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Indeks").Index).Value
                                                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Nazwa").Index).Value = _pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Nazwa").Index).Value
                                                ' The quantity is rounded to a whole number and
                                                ' stored as a Decimal, whereas the other paths store
                                                ' the formatted string.
                                                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ilosc").Index).Value = CDec(Format(_pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("DodacIlosc").Index).Value, "#########0"))
                                                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Magazyn").Index).Value = Dok_Magazyn
                                                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Cena").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Cena").Value
                                                ' Only this path copies the discount explicitly from
                                                ' the source line.
                                                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Rabat").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Rabat").Value
                                                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Dostepne").Index).Value = Format(_pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Dostepne").Index).Value, "#########0")
                                                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ilosc_Z_Dok").Index).Value = 0D
                                                ' Pozycje_Zamiennik_Za records the code of the line
                                                ' being replaced. JK_Panel_DataGridView_RowsAdded
                                                ' reacts to a non-empty value by looking up the
                                                ' customer's price for that code in CDN.Rabaty.
                                                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zamiennik_Za").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Indeks").Value
                                                ' With the document warehouse stored here,
                                                ' Timer1_Tick looks this line up by its own
                                                ' warehouse symbol rather than taking the
                                                ' empty-warehouse branch.
                                                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zamiennik_Magazyn").Index).Value = Dok_Magazyn

                                                JK_Panel1.DataGridView.Rows.Insert(_numer_wiersza + 1, _nowy_row)
                                            End If
                                        End If
                                    Next
                                    JK_Panel1.DataGridView.Refresh()
                                    Podstaw_Obrazki()
                                    Policz_Ilosci()
                                    Koloruj_Cele(TableLayoutPanel1.Controls(0))
                                End If
                            Else
                                ' Adds stock checked in JK_Panel3 from another warehouse. The
                                ' Magazyn column is shown in the dialog because each row can come
                                ' from a different warehouse.
                                If _Akcja = "MM" Then
                                    Form__Ilosc.Text = "Dodaj indeks z innego magazynu"
                                    Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Rows.Clear()

                                    Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Magazyn").Visible = True
                                    Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Dostepne").Visible = True

                                    Form__Ilosc.GroupBox1.Visible = False


                                    For Each _pozycja As DataGridViewRow In JK_Panel3.DataGridView.Rows
                                        If _pozycja.Cells(0).Value = True Then  ' tylko zaznaczone
                                            ' Przepisz do form _Ilosc pozycje do dodania
                                            Dim _numer_wiersza As Integer = Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Rows.Add
                                            For Each col As DataGridViewColumn In Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns
                                                ' Same column matching as for GORA but with the
                                                ' Stany_ prefix, so Magazyn is filled from
                                                ' Stany_Magazyn when that column exists.
                                                If TypeOf JK_Panel3.DataGridView.Columns("Stany_" & col.Name) Is DataGridViewColumn Then Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Rows(_numer_wiersza).Cells(col.Name).Value = _pozycja.Cells("Stany_" & col.Name).Value
                                            Next
                                        End If
                                    Next
                                    Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Refresh()
                                    If Form__Ilosc.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                                        For Each _pozycja As DataGridViewRow In Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Rows
                                            If Not IsNothing(_pozycja.Cells("DodacIlosc").Value) Then
                                                If _pozycja.Cells("DodacIlosc").Value > 0 Then
                                                    Dim _numer_wiersza As Integer = JK_Panel1.DataGridView.SelectedRows(0).Index
                                                    Dim _nowy_row As DataGridViewRow = CloneDataGridViewRowWithValues(JK_Panel1.DataGridView.SelectedRows(0), JK_Panel1.DataGridView)
                                                    Dim _tablica_towary As DataTable = Tabela_Select("*", "CDN.Towary", "Twr_Kod='" & Sql_Tekst(_pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Indeks").Index).Value) & "'", "", False)

                                                    If _tablica_towary.Rows.Count > 0 Then
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zlozony").Index).Value = _tablica_towary.Rows(0)("Twr_Produkt")
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_JM").Index).Value = _tablica_towary.Rows(0)("Twr_JM")
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ean").Index).Value = _tablica_towary.Rows(0)("Twr_EAN")
                                                        ' Pozycje_ID follows the substitution setting, as in
                                                        ' rozwin_towary_zlozone.
                                                        If JK_Rejestry.Rejestr_Odczytaj("Podstawiaj indeks towaru z receptury zamiast indeksu towaru złożonego <Tak/Nie>", False).ToString.ToUpper = "TAK" Then
                                                            _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_ID").Index).Value = _tablica_towary.Rows(0)("Twr_TwrID")
                                                        Else
                                                            ' NIC
                                                        End If
                                                    Else
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zlozony").Index).Value = -1
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_JM").Index).Value = -1
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Cena").Index).Value = -1
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ean").Index).Value = -1
                                                    End If

                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zamiennik").Index).Value = True
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_LP").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_LP").Value
                                                    If JK_Null(JK_Nothing(JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_IndeksZlozonego").Value, "")) <> "" Then _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_IndeksZlozonego").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_IndeksZlozonego").Value Else _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_IndeksZlozonego").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Indeks").Value
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Indeks").Index).Value = _pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Indeks").Index).Value
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Nazwa").Index).Value = _pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Nazwa").Index).Value
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ilosc").Index).Value = Format(_pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("DodacIlosc").Index).Value, "#########0")
                                                    ' The line takes the warehouse chosen in the dialog,
                                                    ' also as the one the stock refresh reads.
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Magazyn").Index).Value = _pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Magazyn").Index).Value
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zamiennik_Magazyn").Index).Value = _pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Magazyn").Index).Value
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Cena").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Cena").Value
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Dostepne").Index).Value = Format(_pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Dostepne").Index).Value, "#########0")
                                                    _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ilosc_Z_Dok").Index).Value = 0

                                                    JK_Panel1.DataGridView.Rows.Insert(_numer_wiersza + 1, _nowy_row)
                                                End If
                                            End If
                                        Next
                                        JK_Panel1.DataGridView.Refresh()
                                        Podstaw_Obrazki()
                                        Policz_Ilosci()
                                        Koloruj_Cele(TableLayoutPanel1.Controls(0))

                                    End If
                                Else
                                    ' Manual recipe expansion of the selected line. Unlike
                                    ' rozwin_towary_zlozone, it shows Form__Ilosc so the user
                                    ' picks the recipe and the quantities, and this method itself
                                    ' applies no cap to those quantities.
                                    If _Akcja = "UZUPELNIJ" AndAlso JK_Panel1.DataGridView.SelectedRows.Count > 0 Then

                                        Form__Ilosc.Text = "Uzupełnianie o indeksy fizyczne dla kontrahenta: " & Dok_Kontrahent
                                        Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Rows.Clear()

                                        Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Magazyn").Visible = False
                                        Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Dostepne").Visible = True

                                        Form__Ilosc.GroupBox1.Visible = True

                                        ' Customer-specific and WSZYSCY recipes are fetched
                                        ' together, so both appear in ComboBox1 for the user to
                                        ' choose. rozwin_towary_zlozone uses WSZYSCY only when the
                                        ' customer has none.
                                        Dim _tablica_receptur As DataTable = Tabela_Select("CDN.ProdReceptury.*, CDN.Towary.*", "CDN.ProdReceptury INNER JOIN CDN.Towary ON CDN.ProdReceptury.PdR_TwrId = CDN.Towary.Twr_TwrId", "Twr_Kod='" & Sql_Tekst(JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Indeks").Value) & "' and (Pdr_Kod='" & Sql_Tekst(Dok_Kontrahent) & "' or Pdr_Kod='WSZYSCY')", "", False)
                                        ' Unbound first for Mono, as in rozwin_towary_zlozone.
                                        Form__Ilosc.ComboBox1.DataSource = Nothing
                                        Form__Ilosc.ComboBox1.DataSource = _tablica_receptur
                                        Form__Ilosc.ComboBox1.DisplayMember = "Pdr_Nazwa"
                                        Form__Ilosc.ComboBox1.ValueMember = "PDR_PDRID"
                                        Form__Ilosc.ComboBox1.Text = Dok_Kontrahent
                                        ' The selection-change handler of Form__Ilosc is called
                                        ' directly with this form's sender and arguments, so it
                                        ' runs for the current selection even when binding did not
                                        ' change the selected value.
                                        Form__Ilosc.ComboBox1_SelectedValueChanged(sender, e)
                                        Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Refresh()
                                        If Form__Ilosc.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                                            For Each _pozycja As DataGridViewRow In Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Rows
                                                If Not IsNothing(_pozycja.Cells("DodacIlosc").Value) Then
                                                    If _pozycja.Cells("DodacIlosc").Value > 0 Then
                                                        Dim _numer_wiersza As Integer = JK_Panel1.DataGridView.SelectedRows(0).Index
                                                        Dim _nowy_row As DataGridViewRow = CloneDataGridViewRowWithValues(JK_Panel1.DataGridView.SelectedRows(0), JK_Panel1.DataGridView)
                                                        Dim _tablica_towary As DataTable = Tabela_Select("*", "CDN.Towary", "Twr_Kod='" & Sql_Tekst(_pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Indeks").Index).Value) & "'", "", False)

                                                        If _tablica_towary.Rows.Count > 0 Then
                                                            _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zlozony").Index).Value = _tablica_towary.Rows(0)("Twr_Produkt")
                                                            _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_JM").Index).Value = _tablica_towary.Rows(0)("Twr_JM")
                                                            _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ean").Index).Value = _tablica_towary.Rows(0)("Twr_EAN")
                                                            If JK_Rejestry.Rejestr_Odczytaj("Podstawiaj indeks towaru z receptury zamiast indeksu towaru złożonego <Tak/Nie>", False).ToString.ToUpper = "TAK" Then
                                                                _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_ID").Index).Value = _tablica_towary.Rows(0)("Twr_TwrID")
                                                            Else
                                                                ' NIC
                                                            End If
                                                        Else
                                                            _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zlozony").Index).Value = -1
                                                            _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_JM").Index).Value = -1
                                                            _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Cena").Index).Value = -1
                                                            _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ean").Index).Value = -1
                                                        End If

                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Zamiennik").Index).Value = True
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_LP").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_LP").Value
                                                        If JK_Null(JK_Nothing(JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_IndeksZlozonego").Value, "")) <> "" Then _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_IndeksZlozonego").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_IndeksZlozonego").Value Else _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_IndeksZlozonego").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Indeks").Value
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Indeks").Index).Value = _pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Indeks").Index).Value
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Nazwa").Index).Value = _pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Nazwa").Index).Value
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ilosc").Index).Value = Format(_pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("DodacIlosc").Index).Value, "#########0")
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Magazyn").Index).Value = Dok_Magazyn
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Cena").Index).Value = JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Cena").Value
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Dostepne").Index).Value = Format(_pozycja.Cells(Form__Ilosc.DataGridView_Pozycje_RO_Ilosci.Columns("Dostepne").Index).Value, "#########0")
                                                        _nowy_row.Cells(JK_Panel1.DataGridView.Columns("Pozycje_Ilosc_Z_Dok").Index).Value = 0

                                                        JK_Panel1.DataGridView.Rows.Insert(_numer_wiersza + 1, _nowy_row)
                                                    End If
                                                End If
                                            Next
                                            JK_Panel1.DataGridView.Refresh()
                                            Podstaw_Obrazki()
                                            Policz_Ilosci()
                                            Koloruj_Cele(TableLayoutPanel1.Controls(0))
                                            GenerujDokumenty._Czy_Dodawac_Atr_Rozbicia = True

                                        End If

                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Podstaw_Dane()
    End Sub
    ''' <summary>
    ''' Reacts to the checkbox of each panel. Only checkboxes already placed on Form_Zatowarowanie
    ''' are handled; the Form_Cennik branch does nothing.
    ''' </summary>
    Public Sub JK_Panel_CheckBox_CheckedChanged(JK_Panel_CheckBox As CheckBox, e As System.EventArgs)
        ' TopLevelControl is Nothing while the checkbox is not yet on a form, and the event is
        ' ignored then.
        If IsNothing(JK_Panel_CheckBox.TopLevelControl) Then Exit Sub

        If JK_Panel_CheckBox.TopLevelControl.Name = "Form_Zatowarowanie" Then
            Select Case JK_Panel_CheckBox.Parent.Name
                Case Is = "JK_Panel1"
                    ' The JK_Panel1 checkbox switches the date for Pozycje_Dostepne and then
                    ' reloads the lines. Podstaw_Dane after the Select runs for every panel.
                    If JK_Panel_CheckBox.Checked Then Dok_DataOpe = Now.Date Else Dok_DataOpe = Dok_DataOpe1
                    Wczytaj_Elementy()
                    Policz_Ilosci()
                    Podstaw_Obrazki()
                Case Is = "JK_Panel2"
                    ' Panels 2 and 3 only store the checkbox state in Dostepne_Zamienniki and
                    ' Dostepne_Stany; apart from that, only the Podstaw_Dane call below follows.
                    Dostepne_Zamienniki = JK_Panel_CheckBox.Checked
                Case Is = "JK_Panel3"
                    Dostepne_Stany = JK_Panel_CheckBox.Checked
            End Select
            Podstaw_Dane()
        End If

        If JK_Panel_CheckBox.TopLevelControl.Name = "Form_Cennik" Then
            Select Case JK_Panel_CheckBox.Parent.Name
                Case Is = "JK_Panel1"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' After rows are added to JK_Panel1, every row with a Pozycje_Zamiennik_Za code gets the
    ''' customer's price for that replaced code from CDN.Rabaty. The loop covers all rows, not just
    ''' the new ones, so each addition queries again for every replacement line.
    ''' </summary>
    Public Sub JK_Panel_DataGridView_RowsAdded(JK_Panel_DataGridView As DataGridView, e As DataGridViewRowsAddedEventArgs)
        If JK_Panel_DataGridView.TopLevelControl.Name = "Form_Cennik" Then
        Else
            If JK_Panel_DataGridView.Parent.Name = "JK_Panel1" Then
                For Each _row As DataGridViewRow In JK_Panel_DataGridView.Rows
                    If Not IsNothing(_row.Cells("Pozycje_Zamiennik_Za").Value) Then
                        If _row.Cells("Pozycje_Zamiennik_Za").Value.ToString.Trim <> "" Then
                            ' The price entry is matched by customer code Knt_Kod and by item code
                            ' through the joins; if several rows come back, the first one is used.
                            Dim _tablica_rabat As DataTable = Tabela_Select("CDN.Rabaty.Rab_Cena", "CDN.Rabaty LEFT OUTER JOIN CDN.Towary ON CDN.Rabaty.Rab_TwrId = CDN.Towary.Twr_TwrId LEFT OUTER JOIN CDN.Kontrahenci ON CDN.Rabaty.Rab_PodmiotId = CDN.Kontrahenci.Knt_KntId AND CDN.Rabaty.Rab_PodmiotTyp = CDN.Kontrahenci.Knt_PodmiotTyp", "(CDN.Kontrahenci.Knt_Kod = '" & Sql_Tekst(Dok_Kontrahent) & "') AND (CDN.Towary.Twr_Kod = '" & Sql_Tekst(_row.Cells("Pozycje_Zamiennik_Za").Value.ToString.Trim) & "')", "", False)
                            With _row.Cells("Pozycje_Cena")
                                If _tablica_rabat.Rows.Count > 0 Then
                                    ' A price that is found is written into the cell, which turns
                                    ' light blue. With no match, the price from the clone stays
                                    ' and the cell is white.
                                    _row.Cells("Pozycje_Cena").Value = _tablica_rabat.Rows(0)("Rab_Cena")
                                    .Style.BackColor = Color.LightBlue
                                    .Style.SelectionForeColor = Color.LightBlue
                                Else
                                    .Style.BackColor = Color.White
                                    .Style.SelectionForeColor = Color.Black
                                End If
                                .Style.ApplyStyle(.Style)
                            End With
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' In JK_Panel1 the entered line becomes Biezacy_Towar and Podstaw_Dane runs. In Panels 2 and
    ''' 3, Button1 is enabled whenever the selected row's Dostepne is not 0, so a value of -2 still
    ''' enables it.
    ''' </summary>
    Public Sub JK_Panel_DataGridView_RowEnter(JK_Panel_DataGridView As System.Windows.Forms.DataGridView, e As System.Windows.Forms.DataGridViewCellEventArgs)
        If JK_Panel_DataGridView.SelectedRows.Count > 0 Then
            If JK_Panel_DataGridView.TopLevelControl.Name = "Form_Zatowarowanie" Then
                Select Case JK_Panel_DataGridView.Parent.Name
                    Case Is = "JK_Panel1"
                        Biezacy_Towar = JK_Panel_DataGridView.SelectedRows(0).Cells("Pozycje_ID").Value
                        Podstaw_Dane()
                    Case Is = "JK_Panel2"
                        If JK_Panel_DataGridView.SelectedRows.Count > 0 Then JK_Panel2.JK_Panel_Button1.Enabled = JK_Panel_DataGridView.SelectedRows(0).Cells("Zamienniki_Dostepne").Value <> 0 Else JK_Panel2.JK_Panel_Button1.Enabled = False
                    Case Is = "JK_Panel3"
                        If JK_Panel_DataGridView.SelectedRows.Count > 0 Then JK_Panel3.JK_Panel_Button1.Enabled = JK_Panel_DataGridView.SelectedRows(0).Cells("Stany_Dostepne").Value <> 0 Else JK_Panel3.JK_Panel_Button1.Enabled = False
                End Select
            End If

            If JK_Panel_DataGridView.TopLevelControl.Name = "Form_Cennik" Then
                Select Case JK_Panel_DataGridView.Parent.Name
                    Case Is = "JK_Panel1"
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the document lines. The grid is emptied first, so that Clear removes the lines
    ''' inserted or moved in this session.
    ''' </summary>
    Private Sub Button_Odswiez_Click(sender As System.Object, e As System.EventArgs) Handles Button_Odswiez.Click

        JK_Panel1.DataGridView.Rows.Clear()
        Wczytaj_Elementy()
        Policz_Ilosci()
        Podstaw_Obrazki()
        JK_Panel1.DataGridView.Refresh()
        JK_Panel1.DataGridView.ClearSelection()
        ' Biezacy_Towar is reset to 0 so that Podstaw_Dane runs without a current line.
        Biezacy_Towar = 0
        Podstaw_Dane()

    End Sub

    Private Sub Button_Pomoc_Click(sender As System.Object, e As System.EventArgs) Handles Button_Pomoc.Click
        Form_Pomoc.Show(Me)
    End Sub

    ''' <summary>
    ''' Runs document generation with FA after setting Bez_Niedostepnych and clearing
    ''' Generuj_WZ_pomocniczy. If GenerujDokumenty_BLAD ends up True the form stays open. Otherwise
    ''' it moves to the next document in selection-dialog mode, or ends the process in command-line
    ''' mode.
    ''' </summary>
    Private Sub Button_Zapisz_Click(sender As System.Object, e As System.EventArgs) Handles Button_Zapisz.Click

        GenerujDokumenty.Bez_Niedostepnych = True
        Generuj_WZ_pomocniczy = False

        ' The error flag is cleared before the call, so only an error from this run keeps the form
        ' open.
        GenerujDokumenty.GenerujDokumenty_BLAD = False
        GenerujDokumenty.Generuj_Dokumenty("FA")
        If GenerujDokumenty.GenerujDokumenty_BLAD Then
        Else
            If Parameters.ToString.Trim = "" Then
                Form_Status.Close()
                Hide()
                Form_Zatowarowanie_Zamknij()
            Else
                End
            End If
        End If

    End Sub

    ''' <summary>
    ''' Recomputes Pozycje_Dostepne for every line from dbo.JK_DostepneMagTwr at date Dok_DataOpe.
    ''' While it runs the form turns red and the first control of TableLayoutPanel1 is disabled;
    ''' both are restored at the end.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Me.BackgroundImage = My.Resources.Resources.Czerwony
        TableLayoutPanel1.Controls(0).BackgroundImage = My.Resources.Resources.Czerwony
        Me.Refresh()
        TableLayoutPanel1.Controls(0).Enabled = False

        ' The document warehouse ID is looked up once by its symbol and reused for every line that
        ' has no warehouse of its own.
        Dim _tabela_magazynow_celu As DataTable = Tabela_Select("Mag_MagId", "cdn.magazyny", "Mag_Symbol='" & Sql_Tekst(Dok_Magazyn) & "'", "", False)
        For Each _row As DataGridViewRow In JK_Panel1.DataGridView.Rows
            ' Lines not marked as Zamiennik always use the document warehouse. Marked lines use
            ' Pozycje_Zamiennik_Magazyn when it is set, as MM and GORA set it, and the document
            ' warehouse otherwise.
            If _row.Cells("Pozycje_Zamiennik").Value = True Then
                If JK_Nothing(_row.Cells("Pozycje_Zamiennik_Magazyn").Value, "").ToString.Trim = "" Then
                    Dim _tabela_dostepnosc As DataTable = Tabela_Select("  ISNULL(Dostepne, 0) AS Dostepne", "dbo.JK_DostepneMagTwr('" & Dok_DataOpe & "', " & _tabela_magazynow_celu.Rows(0)("Mag_MagId") & ", " & _row.Cells("Pozycje_ID").Value & ") ", "", "", False)
                    If __Dodawac_Ilosc_Z_Dokumentu Then
                        If _tabela_dostepnosc.Rows.Count > 0 Then
                            ' With __Dodawac_Ilosc_Z_Dokumentu on, the document's own quantity
                            ' counts as available. Stock 7 with 3 on the document gives 10, stock
                            ' 0 gives 3 and stock -2 gives 1, each rounded to a whole number.
                            _row.Cells("Pozycje_Dostepne").Value = Format(IIf(_tabela_dostepnosc.Rows(0)("Dostepne") = 0, _row.Cells("Pozycje_Ilosc_Z_Dok").Value, _tabela_dostepnosc.Rows(0)("Dostepne") + _row.Cells("Pozycje_Ilosc_Z_Dok").Value), "#########0")
                        Else
                            _row.Cells("Pozycje_Dostepne").Value = Format(_row.Cells("Pozycje_Ilosc_Z_Dok").Value, "#########0")
                        End If
                    Else
                        If _tabela_dostepnosc.Rows.Count > 0 Then
                            ' Without the flag only the stock counts: 7 gives 7, and a function
                            ' that returns no row gives 0.
                            _row.Cells("Pozycje_Dostepne").Value = Format(IIf(_tabela_dostepnosc.Rows(0)("Dostepne") = 0, 0, _tabela_dostepnosc.Rows(0)("Dostepne")), "#########0")
                        Else
                            _row.Cells("Pozycje_Dostepne").Value = Format(0, "#########0")
                        End If
                    End If
                Else
                    ' Same two formulas as above, with the warehouse ID looked up by the line's
                    ' own warehouse symbol.
                    Dim _tabela_magazynow_zrodla As DataTable = Tabela_Select("Mag_MagId", "cdn.magazyny", "Mag_Symbol='" & Sql_Tekst(_row.Cells("Pozycje_Zamiennik_Magazyn").Value) & "'", "", False)
                    Dim _tabela_dostepnosc As DataTable = Tabela_Select("  ISNULL(Dostepne, 0) AS Dostepne", "dbo.JK_DostepneMagTwr('" & Dok_DataOpe & "',  " & _tabela_magazynow_zrodla.Rows(0)("Mag_MagId") & ", " & _row.Cells("Pozycje_ID").Value & ")", "", "", False)
                    If __Dodawac_Ilosc_Z_Dokumentu Then
                        If _tabela_dostepnosc.Rows.Count > 0 Then
                            _row.Cells("Pozycje_Dostepne").Value = Format(IIf(_tabela_dostepnosc.Rows(0)("Dostepne") = 0, _row.Cells("Pozycje_Ilosc_Z_Dok").Value, _tabela_dostepnosc.Rows(0)("Dostepne") + _row.Cells("Pozycje_Ilosc_Z_Dok").Value), "#########0")
                        Else
                            _row.Cells("Pozycje_Dostepne").Value = Format(_row.Cells("Pozycje_Ilosc_Z_Dok").Value, "#########0")
                        End If
                    Else
                        If _tabela_dostepnosc.Rows.Count > 0 Then
                            _row.Cells("Pozycje_Dostepne").Value = Format(IIf(_tabela_dostepnosc.Rows(0)("Dostepne") = 0, 0, _tabela_dostepnosc.Rows(0)("Dostepne")), "#########0")
                        Else
                            _row.Cells("Pozycje_Dostepne").Value = Format(0, "#########0")
                        End If
                    End If
                End If
            Else
                Dim _tabela_dostepnosc As DataTable = Tabela_Select("  ISNULL(Dostepne, 0) AS Dostepne", "dbo.JK_DostepneMagTwr('" & Dok_DataOpe & "'," & _tabela_magazynow_celu.Rows(0)("Mag_MagId") & "," & _row.Cells("Pozycje_ID").Value & ")", "", "", False)
                If __Dodawac_Ilosc_Z_Dokumentu Then
                    If _tabela_dostepnosc.Rows.Count > 0 Then
                        _row.Cells("Pozycje_Dostepne").Value = Format(IIf(_tabela_dostepnosc.Rows(0)("Dostepne") = 0, _row.Cells("Pozycje_Ilosc_Z_Dok").Value, _tabela_dostepnosc.Rows(0)("Dostepne") + _row.Cells("Pozycje_Ilosc_Z_Dok").Value), "#########0")
                    Else
                        _row.Cells("Pozycje_Dostepne").Value = Format(_row.Cells("Pozycje_Ilosc_Z_Dok").Value, "#########0")
                    End If
                Else
                    If _tabela_dostepnosc.Rows.Count > 0 Then
                        _row.Cells("Pozycje_Dostepne").Value = Format(IIf(_tabela_dostepnosc.Rows(0)("Dostepne") = 0, 0, _tabela_dostepnosc.Rows(0)("Dostepne")), "#########0")
                    Else
                        _row.Cells("Pozycje_Dostepne").Value = Format(0, "#########0")
                    End If
                End If
            End If
        Next

        Koloruj_Cele(TableLayoutPanel1.Controls(0))
        TableLayoutPanel1.Controls(0).Enabled = True
        Me.BackgroundImage = My.Resources.Resources.Grad_niebieski_Jasny31
        TableLayoutPanel1.Controls(0).BackgroundImage = My.Resources.Resources.Grad_niebieski_Jasny31
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Changing the spin box changes only the running timer's interval, so 45 seconds gives 45000
    ''' ms; this handler does not write the value back to the Refresh setting.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        Timer1.Interval = NumericUpDown1.Value * 1000
    End Sub
End Class
