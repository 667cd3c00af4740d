' Shows a stock price list of items from CDN.Towary that have positive availability in
' dbo.JK_DostepneTwr at Dok_DataOpe, filtered by a two-character code prefix chosen in a combo
' box. Load builds the fixed columns plus one hidden column per warehouse symbol. Shown picks the
' group and does the first load, and Timer1 then reloads on an interval. The _Shown flag blocks
' those reloads while Load and Shown run. Button_Zamknij takes the selected item and the marked
' warehouse column and inserts a substitute line below the selected line of Form_Zatowarowanie.
Imports JK_Bibliotekax_4
Imports JK_Bibliotekax_4.Module_JK_Funkcje
Imports JK_Bibliotekax_4.Module_Komunikat
Imports JK_Bibliotekax_4.JK_Funkcje_Graficzne
Imports JK_Bibliotekax_4.Module_JK_Tabele
Imports System.Data

Public Class Form_Cennik


    ''' <summary>
    ''' Accepts the selected item as a substitute. The checks run in order: a marked warehouse
    ''' column, then a nonzero quantity in that column for the selected row, then a selected row in
    ''' both grids.
    ''' </summary>
    Private Sub Button_Zamknij_Click(sender As Object, e As EventArgs) Handles Button_Zamknij.Click

        Dim _Kolumna As String = ""
        Dim _Nr_Kolumny_Magazynu As Integer = -1
        Dim _Ilosc_Dostepna As Integer

        ' A marked column is recognised only by its header back colour. The loop stops at the
        ' first one, so with several marked columns only the leftmost counts.
        For Each _Column As DataGridViewColumn In Me.JK_Panel1.DataGridView.Columns
            If _Column.HeaderCell.Style.BackColor = Color.FromArgb(255, 192, 128) Then
                _Kolumna = _Column.Name
                _Nr_Kolumny_Magazynu = _Column.Index
                ' The marked column's name must start with KRA or SC_ in any letter case, for
                ' example "sc_x" passes and "MAG" is rejected. A rejected column ends the handler
                ' with a message.
                If UCase(Mid(_Kolumna, 1, 3)) <> "KRA" And UCase(Mid(_Kolumna, 1, 3)) <> "SC_" Then
                    JK_Komunikat(JK_Funkcje_Graficzne._Tlo.Information, JK_Funkcje_Graficzne._Ikona.Uwaga, "Uwaga", "Najpierw zaznacz wybrany indeks i magazyn klikając odpowiednią kolumnę.", "", , , , True)
                    Exit Sub
                End If
                Exit For
            End If
        Next

        _Ilosc_Dostepna = 0
        ' The quantity stays 0 unless a marked column was found, a cell is selected, and the
        ' marked column's cell in that cell's row holds a value. A zero quantity leads to the
        ' zero-stock message below.
        If _Nr_Kolumny_Magazynu > -1 AndAlso Me.JK_Panel1.DataGridView.SelectedCells.Count > 0 AndAlso Not IsNothing(Me.JK_Panel1.DataGridView.SelectedCells(0).OwningRow.Cells(_Nr_Kolumny_Magazynu).Value) Then _Ilosc_Dostepna = JK_Null(Me.JK_Panel1.DataGridView.SelectedCells(0).OwningRow.Cells(_Nr_Kolumny_Magazynu).Value, 0)


        If _Ilosc_Dostepna <> 0 Then

            If _Kolumna <> "" Then

                If Me.JK_Panel1.DataGridView.SelectedRows.Count > 0 AndAlso Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows.Count > 0 Then

                    ' The index is read before the insert so the new line lands directly below the
                    ' replaced one.
                    Dim _Index_Wiersza As Integer = Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Index
                    Dim _Nowy_Wiersz = CloneDataGridViewRowWithValues(Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0), Form_Zatowarowanie.JK_Panel1.DataGridView)


                    ' Doubling apostrophes keeps the code inside the SQL literal, so O'K becomes
                    ' O''K. The "" & prefix turns an empty cell value into a string.
                    Dim _Tabela_DW As DataTable = Tabela_Select("*", "CDN.Towary",
                                                            "Twr_Kod='" & Replace("" & Me.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Indeks").Value, "'", "''") & "'", "", False)

                    ' When the code is not found in CDN.Towary, -1 is stored as a placeholder in
                    ' the composite, unit and EAN cells, and the line keeps the cloned item ID.
                    If _Tabela_DW.Rows.Count > 0 Then
                        _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_Zlozony").Index).Value = _Tabela_DW.Rows(0).Item("Twr_Produkt")
                        _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_JM").Index).Value = _Tabela_DW.Rows(0).Item("Twr_JM")
                        _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_Ean").Index).Value = _Tabela_DW.Rows(0).Item("Twr_EAN")
                    Else
                        _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_Zlozony").Index).Value = -1
                        _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_JM").Index).Value = -1
                        _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_Ean").Index).Value = -1
                    End If

                    If _Tabela_DW.Rows.Count > 0 Then _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_ID").Index).Value = _Tabela_DW.Rows(0).Item("Twr_twrID")
                    _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_Zamiennik").Index).Value = True
                    ' The substitute shares the line number of the line it replaces.
                    _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_LP").Index).Value = Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_LP").Value
                    'Jeżeli zamiennik, podaj indeks pozycji nadrzędnej
                    If JK_Null(JK_Nothing(Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_IndeksZlozonego").Value, ""), "") <> "" Then
                        ' When the replaced line already has a parent index, that parent is
                        ' carried over, so a substitute of a substitute still points at the
                        ' topmost item. Otherwise the replaced line's own code becomes the parent.
                        _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_IndeksZlozonego").Index).Value = Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_IndeksZlozonego").Value
                    Else
                        _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_IndeksZlozonego").Index).Value = Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Indeks").Value
                    End If
                    _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_Indeks").Index).Value = Me.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Indeks").Value
                    _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_Nazwa").Index).Value = Me.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Nazwa").Value
                    ' A new substitute starts with zero quantity, and zero again in
                    ' Pozycje_Ilosc_Z_Dok below.
                    _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_Ilosc").Index).Value = 0
                    _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_Magazyn").Index).Value = Dok_Magazyn
                    ' Pozycje_Magazyn gets Dok_Magazyn, while this field keeps the name of the
                    ' marked column the stock was seen in.
                    _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_Zamiennik_Magazyn").Index).Value = _Kolumna
                    _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_Cena").Index).Value = Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Cena").Value
                    ' The available figure is read from the price-list column named Dok_Magazyn,
                    ' not from the marked column.
                    _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_Dostepne").Index).Value = Me.JK_Panel1.DataGridView.SelectedRows(0).Cells(Dok_Magazyn).Value
                    _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_Ilosc_Z_Dok").Index).Value = 0
                    ' Records the code of the item being replaced.
                    _Nowy_Wiersz.Cells(Form_Zatowarowanie.JK_Panel1.DataGridView.Columns("Pozycje_Zamiennik_Za").Index).Value = Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Indeks").Value

                    ' For example, with the replaced line at row 4 the substitute goes to row 5,
                    ' and later rows shift down by one.
                    Form_Zatowarowanie.JK_Panel1.DataGridView.Rows.Insert(_Index_Wiersza + 1, _Nowy_Wiersz)
                    Form_Zatowarowanie.JK_Panel1.DataGridView.Refresh()

                    ' These run after the insert so they see the new line.
                    Podstaw_Obrazki()
                    Policz_Ilosci()
                    Koloruj_Cele(Form_Zatowarowanie.TableLayoutPanel1.Controls(0))

                    ' DialogResult is set before Dispose so the caller sees OK. Closing first ends the
                    ' modal loop, which gives the caller its window back (Mono does not on Dispose alone).
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                    Me.Dispose()
                Else
                    ' Reached when either grid has no selected row; Timer1_Tick clears this grid's
                    ' selection after each reload.
                    JK_Komunikat(JK_Funkcje_Graficzne._Tlo.Information, JK_Funkcje_Graficzne._Ikona.Uwaga, "Uwaga", "Najpierw zaznacz wybrany indeks.", "", , , , True)
                End If

            Else
                JK_Komunikat(JK_Funkcje_Graficzne._Tlo.Information, JK_Funkcje_Graficzne._Ikona.Uwaga, "Uwaga", "Najpierw zaznacz kolumnę magazynu z wybranym indeksem.", "", , , , True)
            End If
        Else
            ' Also reached when no column is marked, in which case the warehouse name in the
            ' message is empty.
            JK_Komunikat(JK_Funkcje_Graficzne._Tlo.Information, JK_Funkcje_Graficzne._Ikona.Uwaga, "Uwaga", "Dostępna ilość na magazynie " & _Kolumna & " jest zerowa!||Zaznacz komórkę z ilością!", "", , , , True)
        End If
    End Sub

    Private Sub Form_Cennik_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before
    ''' JK_Dodaj_Handler_MouseEnter_Leave receives the form.
    ''' </summary>
    Public Sub New()

        ' To wywołanie jest wymagane przez projektanta.
        InitializeComponent()
        JK_Dodaj_Handler_MouseEnter_Leave(Me)

    End Sub

    ''' <summary>
    ''' Set by the caller before showing the form. Any value above -1, including the default 0,
    ''' makes Shown look up that item's code prefix as the starting group.
    ''' </summary>
    Public _Biezacy_TwrID As Integer
    ''' <summary>
    ''' Overwritten from the combo box text on every Wczytaj_Cennik.
    ''' </summary>
    Public _Biezaca_Grupa As String
    ''' <summary>
    ''' While True, Timer1_Tick returns at once. That covers combo box changes made in code during
    ''' Load and Shown, since the combo handler calls Timer1_Tick.
    ''' </summary>
    Dim _Shown As Boolean = False

    Private Sub Form_Cennik_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Raising the guard keeps the combo box changes below from starting a reload of their own;
        ' the single load happens at Wczytaj_Cennik further down.
        _Shown = True

        Me.Button_Zamknij.Enabled = True

        _Biezaca_Grupa = ""

        If _Biezacy_TwrID > -1 Then
            ' The kod column is the first two characters of the code, so "AB123" gives "AB".
            Dim _Tabela As DataTable = Tabela_Select("*, LEFT(Twr_Kod,2) as kod ", "CDN.Towary", "Twr_TwrID=" & _Biezacy_TwrID, "", False)
            If _Tabela.Rows.Count > 0 Then
                _Biezaca_Grupa = _Tabela.Rows(0).Item("kod")
                Me.Label1.Text = "Grupa towarowa : [" & _Tabela.Rows(0).Item("kod") & "]"
                Me.ComboBox_Lista_Grup_Towarowych.Text = _Tabela.Rows(0).Item("kod")
            End If
        Else
            ' Picks the first prefix in kod order; the combo box needs at least one entry here.
            ComboBox_Lista_Grup_Towarowych.SelectedIndex = 0
            Me.Label1.Text = "Grupa towarowa : " & ComboBox_Lista_Grup_Towarowych.Text
        End If

        Me.JK_Panel1.DataGridView.Refresh()
        Me.Refresh()

        Wczytaj_Cennik()

        If Me.JK_Panel1.DataGridView.Rows.Count > 0 Then
            ' Preselects the first row so the accept button has a selected row to work with.
            Me.JK_Panel1.DataGridView.Rows(0).Selected = True
            Me.Button_Zamknij.Enabled = True
        End If

        _Shown = False

    End Sub

    ''' <summary>
    ''' Closes without setting DialogResult, so a ShowDialog caller receives Cancel.
    ''' </summary>
    Private Sub Button_Anuluj_Click(sender As Object, e As EventArgs) Handles Button_Anuluj.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Form_Cennik_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Guards the combo box DataSource assignment below, which can raise SelectedIndexChanged.
        _Shown = True

        JK_Panel1.JK_Panel_Wolajacy = Me

        JK_Panel1.JK_Panel_Button_Zwin_Rozwin_Visible = False

        JK_Panel1.JK_Panel_CheckBox_Visible = False

        ' The setting is in seconds and the timer uses milliseconds, so 30 becomes 30000.
        NumericUpDown1.Value = __Refresh
        Timer1.Interval = __Refresh * 1000

        JK_Panel1.JK_Panel_Text = "Cennik"

        JK_Panel1.JK_Panel_Buttons_Count = 0

        JK_Panel1.JK_Panel_CheckBox.Visible = False
        JK_Panel1.JK_Panel_Button_Visibled = False


        ' Only the columns added here are shown; rows bind to them through DataPropertyName.
        JK_Panel1.DataGridView.AutoGenerateColumns = False
        JK_Panel1.DataGridView.Columns.Clear()

        ' The hidden Pozycje_ID column carries the item ID that Wczytaj_Cennik passes to the
        ' per-row availability query.
        JK_Panel1.DataGridView.Columns.Add("Pozycje_ID", "Indeks")
        JK_Panel1.DataGridView.Columns("Pozycje_ID").Visible = False
        JK_Panel1.DataGridView.Columns("Pozycje_ID").DataPropertyName = "TWR_TWRID"

        JK_Panel1.DataGridView.Columns.Add("Pozycje_Indeks", "Indeks")
        JK_Panel1.DataGridView.Columns("Pozycje_Indeks").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        JK_Panel1.DataGridView.Columns("Pozycje_Indeks").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        JK_Panel1.DataGridView.Columns("Pozycje_Indeks").DataPropertyName = "TWR_Kod"

        JK_Panel1.DataGridView.Columns.Add("Pozycje_Nazwa", "Nazwa")
        JK_Panel1.DataGridView.Columns("Pozycje_Nazwa").DataPropertyName = "TWR_Nazwa"

        JK_Panel1.DataGridView.Columns.Add("Pozycje_JM", "JM")
        JK_Panel1.DataGridView.Columns("Pozycje_JM").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        JK_Panel1.DataGridView.Columns("Pozycje_JM").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        JK_Panel1.DataGridView.Columns("Pozycje_JM").DataPropertyName = "TWR_JM"

        'Dostepne w mag. kolumny tworzą się w locie z bazy przez tabelę
        Dim _Tabela As DataTable = Tabela_Select("Mag_Symbol", "cdn.magazyny", "", "Mag_Symbol")
        For Each _Row As DataRow In _Tabela.Rows
            ' The column name is the warehouse symbol itself, which Wczytaj_Cennik uses to find
            ' the column. The header replaces underscores with spaces, so A_B shows as "A B".
            Me.JK_Panel1.DataGridView.Columns.Add(_Row("Mag_Symbol"), Replace(_Row("Mag_Symbol"), "_", " "))
            Me.JK_Panel1.DataGridView.Columns(_Row.Item("Mag_Symbol")).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Me.JK_Panel1.DataGridView.Columns(_Row.Item("Mag_Symbol")).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            ' The loading query returns no Dostepne_ fields, so these cells are filled row by row
            ' in Wczytaj_Cennik.
            Me.JK_Panel1.DataGridView.Columns(_Row.Item("Mag_Symbol")).DataPropertyName = "Dostepne_" & _Row("Mag_Symbol")
            Me.JK_Panel1.DataGridView.Columns(_Row.Item("Mag_Symbol")).visible = False
        Next

        ' Grouping by the first two code characters yields each prefix once, sorted by kod.
        Me.ComboBox_Lista_Grup_Towarowych.DataSource = Tabela_Select("LEFT(Twr_Kod, 2) AS kod", "CDN.Towary GROUP BY LEFT(Twr_Kod, 2)", "", "kod")
        Me.ComboBox_Lista_Grup_Towarowych.DisplayMember = "kod"


        Me.Timer1.Enabled = True

        _Shown = False
        JK_Panel1.JK_Panel_Shown = _Shown

    End Sub

    ''' <summary>
    ''' Rebinds the grid to the filtered item list, then fills each warehouse column with a per-row
    ''' availability query. It shows a warehouse column only once some row has a nonzero amount
    ''' there.
    ''' </summary>
    Sub Wczytaj_Cennik()

        ' The grid is hidden and disabled while loading, and the panel is refreshed so the waiting
        ' text paints before the blocking queries run.
        JK_Panel1.JK_Panel_Text = "Cennik - wczytywanie danych, proszę czekać ..."

        JK_Panel1.DataGridView.Visible = False
        Me.JK_Panel1.Refresh()

        JK_Panel1.DataGridView.Enabled = False


        Dim _Kolumny As String = "1 as Ilosc, Twr_Kod, Twr_TwrID, Twr_Nazwa, Twr_EAN, Twr_JM"
        Dim _Tabela_DW As String = "CDN.Towary "
        Dim _Kolejnosc As String = "CDN.Towary.Twr_Kod "

        Dim _Warunki As String = "EXISTS (Select Dostepne FROM dbo.JK_DostepneTwr('" & Dok_DataOpe & "', CDN.Towary.Twr_TwrID) AS JK_DostepneTwr_1 WHERE     (Dostepne > 0) )"

        _Biezaca_Grupa = (ComboBox_Lista_Grup_Towarowych.Text)
        If _Biezaca_Grupa <> "" Then
            ' For group AB the filter adds Twr_Kod like 'AB%'.
            _Warunki = _Warunki & " and ( ( Twr_Kod like '" & Replace(_Biezaca_Grupa, "'", "''") & "%')   )"
        End If

        JK_Panel1.DataGridView.DataSource = Nothing

        ' Every non-Pozycje_ column (the warehouse columns) is hidden before each load, so only
        ' warehouses with stock in this load reappear.
        For Each _Column As DataGridViewColumn In JK_Panel1.DataGridView.Columns
            If Mid(_Column.Name, 1, 8) <> "Pozycje_" Then
                _Column.visible = False
            End If
        Next _Column

        JK_Panel1.DataGridView.DataSource = Tabela_Select(_Kolumny, _Tabela_DW, _Warunki, _Kolejnosc, False, 0)

        For Each _Row As DataGridViewRow In JK_Panel1.DataGridView.Rows
            ' One query per displayed row, reading all warehouses for that item at Dok_DataOpe.
            Dim _Tab As DataTable = Tabela_Select("  ISNULL(Dostepne, 0) AS Dostepne, Mag_Symbol", "dbo.JK_DostepneTwr('" & Dok_DataOpe & "', " & _Row.Cells("Pozycje_ID").Value & ")", "", "")
            'Zapełniam wiersze wartościami
            For Each _R2 As DataRow In _Tab.Rows
                ' Columns(name) gives Nothing for a symbol with no column from Load, so that
                ' result row is skipped.
                If TypeOf (JK_Panel1.DataGridView.Columns(_R2("Mag_Symbol"))) Is DataGridViewColumn Then
                    ' The all-# pattern prints whole numbers and leaves zero blank, so 12 shows as
                    ' "12", 3.6 as "4" and 0 as an empty cell.
                    _Row.Cells(_R2("Mag_Symbol")).Value = Format(_R2("Dostepne"), "##########")
                    'Pokazuję kolumny z dostępną ilością
                    If JK_Panel1.DataGridView.Columns(_R2("Mag_Symbol")).visible = False And _R2("Dostepne") <> 0 Then
                        JK_Panel1.DataGridView.Columns(_R2("Mag_Symbol")).visible = True
                        JK_Panel1.JK_Panel_Text = "Cennik - wczytywanie danych, magazyn " & JK_Panel1.DataGridView.Columns(_R2("Mag_Symbol")).headertext & ", proszę czekać ..."
                        Me.JK_Panel1.Refresh()
                    End If
                End If
            Next

        Next

        JK_Panel1.DataGridView.Enabled = True
        JK_Panel1.DataGridView.Visible = True
        JK_Panel1.DataGridView.Refresh()
        ' Switching the scroll bars off and on makes the grid rebuild them after being hidden
        ' during the load.
        JK_Panel1.DataGridView.ScrollBars = ScrollBars.None
        JK_Panel1.DataGridView.ScrollBars = ScrollBars.Both
        JK_Panel1.JK_Panel_Text = "Cennik"
        Me.JK_Panel1.Refresh()

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' Skips the reload while Load or Shown is running.
        If _Shown Then Exit Sub

        ' The accept button is disabled and the background turns red for the length of the reload,
        ' so the selected row cannot be used while the rows are rebuilt.
        Me.Button_Zamknij.Enabled = False
        Me.BackgroundImage = My.Resources.Resources.Czerwony
        Me.JK_Panel1.BackgroundImage = My.Resources.Resources.Czerwony
        Me.Refresh()

        Wczytaj_Cennik()

        ' The selection is cleared after a reload, so the user must pick a row again before
        ' accepting.
        Me.JK_Panel1.DataGridView.ClearSelection()
        Me.BackgroundImage = My.Resources.Resources.Grad_niebieski_Jasny31
        Me.JK_Panel1.BackgroundImage = My.Resources.Resources.Grad_niebieski_Jasny31
        Me.Refresh()
        Me.Button_Zamknij.Enabled = True

    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged

        ' The spinner is in seconds; 15 sets a 15000 ms interval.
        Timer1.Interval = NumericUpDown1.Value * 1000

    End Sub

    Private Sub ComboBox_Lista_Grup_Towarowych_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Lista_Grup_Towarowych.SelectedIndexChanged

        Label1.Text = "Grupa towarowa : " & Me.ComboBox_Lista_Grup_Towarowych.Text
        ' Calls the tick handler directly for an immediate reload of the new group, subject to the
        ' same _Shown guard.
        Timer1_Tick(sender, e)

    End Sub

    ''' <summary>
    ''' The body is empty, so entering a row does nothing on this form.
    ''' </summary>
    Public Sub DataGridView_RowEnter(JK_Panel_DataGridView As DataGridView)

    End Sub

    ''' <summary>
    ''' The body is empty; the panel checkbox is hidden in Load.
    ''' </summary>
    Public Sub CheckBox_CheckedChanged(JK_Panel_CheckBox As CheckBox)

    End Sub
End Class
