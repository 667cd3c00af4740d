' Dialog that lists the components of the recipe chosen in ComboBox1, proposes a quantity to add
' for each one, shows its available stock, and returns OK once the user accepts. Changing the
' combo's value or data source rebuilds the grid rows from a database query. Each proposed
' quantity scales the quantity selected in Form_Zatowarowanie's grid by the recipe proportions,
' and availability is read through a database function. Cell edits cap each quantity at its
' availability. The quantity column is added in the constructor, so it is the last column, which
' the Shown and combo handlers select for the user.
Imports System.Windows.Forms
Imports JK_Bibliotekax_4

Public Class Form__Ilosc

    Private Sub Button_Zamknij_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Zamknij.Click
        ' Only this button sets OK; Anuluj and the close box leave the reset None, so the caller
        ' sees a non-OK result.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub DataGridView_Pozycje_RO_Ilosci_CellEndEdit(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
                                  Handles DataGridView_Pozycje_RO_Ilosci.CellEndEdit
        '--- Zapobieganie pustym polom
        If TypeOf Me.DataGridView_Pozycje_RO_Ilosci.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull Then
            ' Only the edited cell is replaced by 0, so the comparison below does not meet DBNull
            ' when that cell was cleared.
            Me.DataGridView_Pozycje_RO_Ilosci.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0
        End If
        ' The values are compared late-bound as objects; for example, Dostepne 4 and DodacIlosc 7
        ' shows the warning and then sets DodacIlosc to 4, while a quantity of 4 or less is kept.
        If Me.DataGridView_Pozycje_RO_Ilosci.Rows(e.RowIndex).Cells("DodacIlosc").Value > Me.DataGridView_Pozycje_RO_Ilosci.Rows(e.RowIndex).Cells("Dostepne").Value Then
            JK_Komunikat(JK_Bibliotekax_4.JK_Funkcje_Graficzne._Tlo.Czerwony, _
                         JK_Bibliotekax_4.JK_Funkcje_Graficzne._Ikona.Wielki_Wykrzycznik, _
                         "Uwaga", "Błąd ilości!||Dostępna ilość:" & Me.DataGridView_Pozycje_RO_Ilosci.Rows(e.RowIndex).Cells("Dostepne").Value & _
                         "|Dodać ilość:" & Me.DataGridView_Pozycje_RO_Ilosci.Rows(e.RowIndex).Cells("DodacIlosc").Value & _
                         "||Ilość zostanie zmniejszona do:" & Me.DataGridView_Pozycje_RO_Ilosci.Rows(e.RowIndex).Cells("Dostepne").Value, _
                         "", JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.Brak, _
                         "", JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.Ok, _
                         True, -1, DialogResult.OK, -1, _
                         "", JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.Brak, Nothing)
            Me.DataGridView_Pozycje_RO_Ilosci.Rows(e.RowIndex).Cells("DodacIlosc").Value = Me.DataGridView_Pozycje_RO_Ilosci.Rows(e.RowIndex).Cells("Dostepne").Value
        End If
    End Sub
    Private Sub Form__Ilosc_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.DataGridView_Pozycje_RO_Ilosci.Select()
        If Me.DataGridView_Pozycje_RO_Ilosci.Rows.Count > 0 Then
            ' The last column is the quantity column added in the constructor, so focus lands on
            ' the cell the user edits.
            Me.DataGridView_Pozycje_RO_Ilosci.Rows(0).Cells(Me.DataGridView_Pozycje_RO_Ilosci.Columns.Count - 1).Selected = True
        End If

        ' With no rows there is nothing to accept, so only Anuluj can close the dialog.
        Button_Zamknij.Enabled = DataGridView_Pozycje_RO_Ilosci.RowCount > 0
    End Sub

    ''' <summary>
    ''' Mono keeps the last run's OK, so Cancel or the close box would return it: each showing starts
    ''' with None, as .NET's ShowDialog does.
    ''' </summary>
    Private Sub Form__Ilosc_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then DialogResult = DialogResult.None
    End Sub

    Private Sub Button_Anuluj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Anuluj.Click
        Me.Close()
    End Sub
    Private Sub ComboBox1_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.DataSourceChanged
        ' Reusing the value handler fills the grid for the value that is current right after
        ' binding.
        ComboBox1_SelectedValueChanged(sender, e)
    End Sub

    Public Sub ComboBox1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedValueChanged
        Dim _numer_wiersza As Integer
        ' During binding SelectedValue may not be an Integer yet; the rows are then left as they
        ' are and only the focus below is reset.
        If TypeOf Me.ComboBox1.SelectedValue Is Integer Then
            ' Clearing first keeps the rows of a previously chosen recipe from mixing with the new
            ' ones.
            Me.DataGridView_Pozycje_RO_Ilosci.Rows.Clear()
            _numer_wiersza = 0
            For Each row As DataRow In Tabela_Select("PdR_Ilosc, CDN.ProdSkladniki.*, CDN.Towary.*", " CDN.ProdSkladniki INNER JOIN " & _
                                                                    "CDN.Towary ON CDN.ProdSkladniki.PdS_TwrId = CDN.Towary.Twr_TwrId INNER JOIN " & _
                                                                    "CDN.ProdReceptury ON CDN.ProdSkladniki.PdS_PdRId = CDN.ProdReceptury.PdR_PdRId", _
                                                       "PdS_PdRId=" & Me.ComboBox1.SelectedValue, "", False, 0).Rows
                _numer_wiersza = Me.DataGridView_Pozycje_RO_Ilosci.Rows.Add
                Me.DataGridView_Pozycje_RO_Ilosci.Rows(_numer_wiersza).Cells("Indeks").Value = row.Item("Twr_Kod")
                Me.DataGridView_Pozycje_RO_Ilosci.Rows(_numer_wiersza).Cells("Nazwa").Value = row.Item("Twr_Nazwa")
                ' Reads the quantity from the row of the first selected cell in
                ' Form_Zatowarowanie's grid, so that grid must have a selected cell.
                Dim _ilosc_pozycji = My.Forms.Form_Zatowarowanie.JK_Panel1.DataGridView.Rows(My.Forms.Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedCells.Item(0).RowIndex).Cells("Pozycje_Ilosc").Value

                ' The selected quantity is spread over the recipe: with 10 selected, a recipe
                ' PdR_Ilosc of 5 and a component PdS_Ilosc of 3, the proposal is 10 / 5 * 3 = 6.
                Me.DataGridView_Pozycje_RO_Ilosci.Rows(_numer_wiersza).Cells("DodacIlosc").Value = (_ilosc_pozycji / row.Item("PdR_Ilosc")) * row.Item("PdS_Ilosc")
                Dim _tabela_dostepnosc As DataTable
                ' Any value other than TAK, in any letter case and including the False default,
                ' takes stock from the document's warehouse instead of the component's own.
                If JK_Rejestry.Rejestr_Odczytaj("Stan magazynowy dla receptur: TAK - Pobieraj magazyn z pozycji receptur / NIE - pobieraj magazyn z dokumentu", False).ToString.ToUpper = "TAK" Then
                    ' The operation date is passed with its time set to midnight.
                    _tabela_dostepnosc = Tabela_Select("*", "dbo.JK_DostepneMagTwr('" & Format(Module_Form_Zatowarowanie.Dok_DataOpe, "yyyy-MM-dd 00:00:00") & "', " & row.Item("PdS_MagId") & ", " & row.Item("PdS_TwrId") & ")", "", "", False, 0)
                Else
                    _tabela_dostepnosc = Tabela_Select("*", "dbo.JK_DostepneMagTwr('" & Format(Module_Form_Zatowarowanie.Dok_DataOpe, "yyyy-MM-dd 00:00:00") & "', " & GenerujDokumenty.Dok_Magazyn_ID & ", " & row.Item("PdS_TwrId") & ")", "", "", False, 0)
                End If
                If _tabela_dostepnosc.Rows.Count > 0 Then
                    ' Availability comes from the first row the function returns, added to the
                    ' cell's current value.
                    Me.DataGridView_Pozycje_RO_Ilosci.Rows(_numer_wiersza).Cells("Dostepne").Value = _tabela_dostepnosc.Rows(0).Item("Dostepne") + Me.DataGridView_Pozycje_RO_Ilosci.Rows(_numer_wiersza).Cells("Dostepne").Value
                Else
                    ' With no availability row the stock is 0, so the edit check above caps any
                    ' quantity on that row at 0.
                    Me.DataGridView_Pozycje_RO_Ilosci.Rows(_numer_wiersza).Cells("Dostepne").Value = 0
                End If
            Next
            ' The rows are added by hand, so the grid's DataSourceChanged does not follow them.
            Button_Zamknij.Enabled = DataGridView_Pozycje_RO_Ilosci.RowCount > 0
        End If
        Me.DataGridView_Pozycje_RO_Ilosci.Select()
        If Me.DataGridView_Pozycje_RO_Ilosci.Rows.Count > 0 Then
            Me.DataGridView_Pozycje_RO_Ilosci.Rows(0).Cells(Me.DataGridView_Pozycje_RO_Ilosci.Columns.Count - 1).Selected = True
        End If
    End Sub
  Sub New()
    ' This call is required by the designer.
    InitializeComponent()
    Dim ColumnCDI = New NumericUpDownColumn
    ColumnCDI.HeaderText = "Dodać ilość"
    ' CellEndEdit and the row fill address this column by the name DodacIlosc.
    ColumnCDI.Name = "DodacIlosc"
    ColumnCDI.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    Me.DataGridView_Pozycje_RO_Ilosci.Columns.Add(ColumnCDI)

    ' Add any initialization after the InitializeComponent() call.
    JK_Bibliotekax_4.JK_Funkcje_Graficzne.JK_Dodaj_Handler_MouseEnter_Leave(Me)
  End Sub

  Private Sub DataGridView_Pozycje_RO_Ilosci_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_Pozycje_RO_Ilosci.DataSourceChanged
    ' Keeps the accept button in step with the grid when the grid is bound instead of filled by
    ' hand.
    Button_Zamknij.Enabled = DataGridView_Pozycje_RO_Ilosci.RowCount > 0

  End Sub
End Class
