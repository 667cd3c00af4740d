' Lets the user pick one buffered document (trn_bufor=1) of a chosen type, FS, RO, ZD or WZ, from
' a grid and hands its ID back to Form_Zatowarowanie. Load builds fixed grid columns bound by
' DataPropertyName to the query's field names, then Wczytaj_Dane fills the grid. Wczytaj_Dane runs
' again whenever a type radio button becomes checked or Refresh is clicked. The grid's selection
' enables the OK button. OK stores the ID and closes with DialogResult.OK; any other way of
' closing ends the application.
Imports JK_Bibliotekax_4
Public Class Form_Wybor_Dokumentu

    ''' <summary>
    ''' Closing without OK (window close box, Cancel) executes End, which terminates the whole
    ''' program rather than just this dialog, so callers only ever continue with a selected
    ''' document.
    ''' </summary>
    Private Sub Form_Wybor_Dokumentu_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult <> DialogResult.OK Then
            End
        End If
    End Sub
    Private Sub Form_Wybor_Dokumentu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SS_Dolny.Visible = True
        SS_Gorny.Visible = True
        ' Takes the panel from cell index 0 of the layout; Wczytaj_Dane relies on the same index,
        ' so the panel must stay the first control there.
        JK_Panel1 = TableLayoutPanel1.Controls.Item(0)
        JK_Panel1.JK_Panel_Wolajacy = Me
        JK_Panel1.JK_Panel_Text = "Lista dokumentów"
        JK_Panel1.JK_Panel_Button_Zwin_Rozwin.Image = My.Resources.GORA
        JK_Panel1.JK_Panel_Button_Zwin_Rozwin.Image.Tag = "GORA"
        JK_Panel1.JK_Panel_Buttons_Count = 0
        JK_Panel1.JK_Panel_Height = 150
        JK_Panel1.JK_Panel_Button_Zwin_Rozwin_Visible = False
        JK_Panel1.JK_Panel_CheckBox_Visible = False
        ' Without auto-generation only the columns defined below appear. Each DataPropertyName
        ' must match a field name returned by the query in Wczytaj_Dane, or that column stays
        ' empty.
        JK_Panel1.DataGridView.AutoGenerateColumns = False
        JK_Panel1.DataGridView.Columns.Clear()
        JK_Panel1.DataGridView.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        'TRN_TRNID
        Call JK_Panel1.DataGridView.Columns.Add("Dokumenty_ID", "Dokumenty_ID")
        JK_Panel1.DataGridView.Columns("Dokumenty_ID").DataPropertyName = "TrN_TrNID"
        JK_Panel1.DataGridView.Columns("Dokumenty_ID").Visible = False

        'TRN_NUMERPELNY
        Call JK_Panel1.DataGridView.Columns.Add("Dokumenty_Nr_Pelny", "Numer")
        JK_Panel1.DataGridView.Columns("Dokumenty_Nr_Pelny").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        JK_Panel1.DataGridView.Columns("Dokumenty_Nr_Pelny").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        JK_Panel1.DataGridView.Columns("Dokumenty_Nr_Pelny").DataPropertyName = "TrN_NumerPelny"
        'TRN_DATAWYS
        Call JK_Panel1.DataGridView.Columns.Add("Dokumenty_Data_Wyst", "D.Wyst")
        JK_Panel1.DataGridView.Columns("Dokumenty_Data_Wyst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        JK_Panel1.DataGridView.Columns("Dokumenty_Data_Wyst").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        JK_Panel1.DataGridView.Columns("Dokumenty_Data_Wyst").DataPropertyName = "TrN_DataWys"

        '(MAGAZYNY)MAG_SYMBOL
        Call JK_Panel1.DataGridView.Columns.Add("Dokumenty_Magazyn", "Magazyn")
        JK_Panel1.DataGridView.Columns("Dokumenty_Magazyn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        JK_Panel1.DataGridView.Columns("Dokumenty_Magazyn").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        JK_Panel1.DataGridView.Columns("Dokumenty_Magazyn").DataPropertyName = "Mag_Symbol"

        'TRN_PODNAZWA1
        Call JK_Panel1.DataGridView.Columns.Add("Dokumenty_Kontrahent", "Kontrahent")
        JK_Panel1.DataGridView.Columns("Dokumenty_Kontrahent").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        JK_Panel1.DataGridView.Columns("Dokumenty_Kontrahent").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        JK_Panel1.DataGridView.Columns("Dokumenty_Kontrahent").DataPropertyName = "TrN_PodNazwa1"

        'TRN_PODMIASTO
        Call JK_Panel1.DataGridView.Columns.Add("Dokumenty_Miasto", "Miasto")
        JK_Panel1.DataGridView.Columns("Dokumenty_Miasto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        JK_Panel1.DataGridView.Columns("Dokumenty_Miasto").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        JK_Panel1.DataGridView.Columns("Dokumenty_Miasto").DataPropertyName = "TrN_PodMiasto"

        'TRN_RAZEMNETTOWAL
        Call JK_Panel1.DataGridView.Columns.Add("Dokumenty_Netto", "Netto")
        JK_Panel1.DataGridView.Columns("Dokumenty_Netto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        JK_Panel1.DataGridView.Columns("Dokumenty_Netto").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        JK_Panel1.DataGridView.Columns("Dokumenty_Netto").DataPropertyName = "TrN_RazemNettoWal"

        'TRN_RAZEMBRUTTOWAL
        Call JK_Panel1.DataGridView.Columns.Add("Dokumenty_Brutto", "Brutto")
        JK_Panel1.DataGridView.Columns("Dokumenty_Brutto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        JK_Panel1.DataGridView.Columns("Dokumenty_Brutto").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        JK_Panel1.DataGridView.Columns("Dokumenty_Brutto").DataPropertyName = "TrN_RazemBruttoWal"

        'TRN_WALUTA
        Call JK_Panel1.DataGridView.Columns.Add("Dokumenty_Waluta", "Wal")
        JK_Panel1.DataGridView.Columns("Dokumenty_Waluta").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        JK_Panel1.DataGridView.Columns("Dokumenty_Waluta").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        JK_Panel1.DataGridView.Columns("Dokumenty_Waluta").DataPropertyName = "TrN_Waluta"
        ' Loads the first list after the columns exist; loading earlier would bind a table with no
        ' defined columns to show.
        Call Wczytaj_Dane()
        JK_Panel1.DataGridView.Refresh()
        JK_Panel1.Show()
    End Sub

    Private Sub RadioButton_FS_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_FS.CheckedChanged
        ' CheckedChanged fires for the button being unchecked as well as the one being checked;
        ' reacting only to Checked=True loads the data once per switch instead of twice.
        If RadioButton_FS.Checked = True Then
            Call Wczytaj_Dane()
        End If
    End Sub
    Private Sub RadioButton_RO_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_RO.CheckedChanged
        If RadioButton_RO.Checked = True Then
            Call Wczytaj_Dane()
        End If
    End Sub
    Private Sub RadioButton_WZ_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_WZ.CheckedChanged
        If RadioButton_WZ.Checked = True Then
            Call Wczytaj_Dane()
        End If
    End Sub

    Private Sub Button_Odswiez_Click(sender As Object, e As EventArgs) Handles Button_Odswiez.Click
        Call Wczytaj_Dane()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid's DataSource from the database for the currently checked document type,
    ''' showing the progress form around the query.
    ''' </summary>
    Private Sub Wczytaj_Dane()
        Dim Form_Progress As New JK_Progress
        Call JK_Progres_Pokaz(Me, Form_Progress)
        Dim Dok_Prefix As String = ""
        ' Picks the number prefix from the checked radio button, with WZ as the fallback when none
        ' of FS, RO or ZD is checked. Example: with RO checked the filter becomes "trn_bufor=1 and
        ' trn_numerpelny like 'RO/%'".
        If RadioButton_FS.Checked = True Then
            Dok_Prefix = "FS/"
        ElseIf RadioButton_RO.Checked = True Then
            Dok_Prefix = "RO/"
        ElseIf RadioButton_ZD.Checked = True Then
            Dok_Prefix = "ZD/"
        Else
            Dok_Prefix = "WZ/"
        End If

        Dim Pole_Fields As String = "CDN.TraNag.TrN_TrNID, CDN.TraNag.TrN_NumerPelny, CDN.TraNag.TrN_DataWys, CDN.TraNag.TrN_PodNazwa1, CDN.TraNag.TrN_PodMiasto, CDN.TraNag.TrN_RazemNettoWal, CDN.TraNag.TrN_RazemBruttoWal, CDN.TraNag.TrN_Waluta, CDN.Magazyny.Mag_Symbol"
        ' Inner join keeps only documents whose source warehouse id matches a row in Magazyny,
        ' which supplies Mag_Symbol for the Magazyn column.
        Dim Pole_From As String = "CDN.Magazyny INNER JOIN CDN.TraNag ON CDN.Magazyny.Mag_MagId = CDN.TraNag.TrN_MagZrdId"
        ' Orders by document id, so rows appear in id order rather than by number or date.
        Dim Pole_Order As String = "trn_trnid"
        Dim Tabela As DataTable = Tabela_Select(Pole_Fields, Pole_From, "trn_bufor=1 and trn_numerpelny like '" & Dok_Prefix & "%'", Pole_Order, False, 0)
        Dim DataPanel As JK_Panel = TableLayoutPanel1.Controls.Item(0)
        DataPanel.DataGridView.DataSource = Tabela
        ' Leaves no row selected after each reload, so the user has to pick a document explicitly
        ' before confirming.
        DataPanel.DataGridView.ClearSelection()
        Call JK_Progres_Ukryj(Form_Progress)
    End Sub
    ''' <summary>
    ''' Public with an untyped sender; it reads SelectedRows late-bound, so the sender must be the
    ''' grid. Enabling OK only with a selection guarantees SelectedRows(0) exists in
    ''' Button_OK_Click.
    ''' </summary>
    Public Sub JK_Panel_DataGridView_SelectionChanged(sender As Object, e As EventArgs)
        Button_OK.Enabled = sender.SelectedRows.Count > 0
    End Sub


    Public Sub New()
        InitializeComponent()
        ' Sets the panel's back-reference to this form as soon as the controls exist, before Load
        ' runs.
        JK_Panel1.JK_Panel_Wolajacy = Me
        Call JK_Dodaj_Handler_MouseEnter_Leave(Me)  ' Dodaje obsługę podświetlania pod kursorem
    End Sub

    Private Sub Button_OK_Click(sender As Object, e As EventArgs) Handles Button_OK.Click
        ' Passes the chosen document's ID to Form_Zatowarowanie through its
        ' Form_Wybor_Dokumentu_DokID member; CInt converts the bound TrN_TrNID cell value.
        Form_Zatowarowanie.Form_Wybor_Dokumentu_DokID = CInt(JK_Panel1.DataGridView.SelectedRows(0).Cells("Dokumenty_ID").Value)

        ' Setting DialogResult closes the modal form, and because it is OK, FormClosed does not
        ' end the program.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub RadioButton_ZD_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_ZD.CheckedChanged
        If RadioButton_ZD.Checked = True Then
            Call Wczytaj_Dane()
        End If
    End Sub

    Private Sub JK_Panel1_Load(sender As Object, e As EventArgs) Handles JK_Panel1.Load

    End Sub
End Class
