''' <summary>
''' Edits the quantity, price and discount of the row selected in Form_Zatowarowanie's grid. On
''' show, it copies that row's values into the "previous" labels and the editors. OK writes the
''' editor values back, calls Policz_Ilosci and returns DialogResult.OK. Every access uses
''' SelectedRows(0), so the grid needs a selected row while this form is open.
''' </summary>
Public Class Form_Ilosc_Pozycji
    Private Sub Button_Zamknij_Click(sender As Object, e As EventArgs) Handles Button_Zamknij.Click
        ' The row is looked up again at click time, so the values go to whichever row is selected
        ' now.
        Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Ilosc").Value = NumericUpDown_Nowa_Ilosc.Value
        Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Cena").Value = NumericUpDown_Nowa_Cena.Value
        Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Rabat").Value = NumericUpDown_Nowa_Rabat.Value

        ' This runs after all three cells are written, so it works from the new values.
        Policz_Ilosci()

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button_Anuluj_Click(sender As Object, e As EventArgs) Handles Button_Anuluj.Click
        ' The grid stays unchanged, and a modal caller gets DialogResult.Cancel.
        Me.Close()
    End Sub

    Public Sub New()
        ' To wywołanie jest wymagane przez projektanta.
        InitializeComponent()

        ' Dodaj wszelkie inicjowanie po wywołaniu funkcji InitializeComponent().
        Call JK_Bibliotekax_4.JK_Funkcje_Graficzne.JK_Dodaj_Handler_MouseEnter_Leave(Me)
    End Sub

    Private Sub Form_Ilosc_Pozycji_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Label_Indeks.Text = Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Indeks").Value
        Label_Nazwa.Text = Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Nazwa").Value

        Label_Poprzednia_Ilosc.Text = Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Ilosc").Value
        ' The cell value is converted to Decimal, and a value outside the control's
        ' Minimum–Maximum range throws here.
        NumericUpDown_Nowa_Ilosc.Value = Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Ilosc").Value

        Label_Poprzednia_Cena.Text = Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Cena").Value
        NumericUpDown_Nowa_Cena.Value = Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Cena").Value

        Label_Poprzednia_Rabat.Text = Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Rabat").Value
        NumericUpDown_Nowa_Rabat.Value = Form_Zatowarowanie.JK_Panel1.DataGridView.SelectedRows(0).Cells("Pozycje_Rabat").Value

    End Sub

    Private Sub Form_Ilosc_Pozycji_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
