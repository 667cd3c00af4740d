' Stand-in for the author's shared library JK_Bibliotekax_4 (not to be had): the titled grid panel.
' It passes its events on to the owner's (JK_Panel_Wolajacy) public methods of the same names.
Imports System.Reflection

Public Class JK_Panel
    Inherits UserControl

    Public Shared ReadOnly Kolor_Zaznaczonej_Kolumny As Color = Color.FromArgb(255, 192, 128)

    Public WithEvents DataGridView As System.Windows.Forms.DataGridView = New JK_DataGridView With {
        .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .MultiSelect = False,
        .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .EnableHeadersVisualStyles = False,
        .RowHeadersWidth = 24, .BackgroundColor = Color.White}
    Public WithEvents JK_Panel_CheckBox As New CheckBox With {.Dock = DockStyle.Bottom, .Height = 22}
    Public WithEvents JK_Panel_Button_Zwin_Rozwin As New Button With {.Dock = DockStyle.Right, .Width = 24, .Text = "-"}
    Public JK_Panel_Button1, JK_Panel_Button2, JK_Panel_Button3, JK_Panel_Button4, JK_Panel_Button5, JK_Panel_Button6 As Button
    ''' <summary>True while the owner loads: no events are passed on.</summary>
    Public JK_Panel_Shown As Boolean = False
    Public JK_Panel_Wolajacy As Object

    Private ReadOnly Tytul As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}
    Private ReadOnly Pasek As New Panel With {.Dock = DockStyle.Top, .Height = 24}
    Private ReadOnly Przyciski As New FlowLayoutPanel With {.Dock = DockStyle.Right, .Width = 72, .FlowDirection = FlowDirection.TopDown}
    Private _Wysokosc As Integer = 150

    Public Sub New()
        Pasek.Controls.Add(Tytul)
        Pasek.Controls.Add(JK_Panel_Button_Zwin_Rozwin)
        Dim _Przyciski As New List(Of Button)
        For i As Integer = 1 To 6
            Dim _Przycisk As New Button With {.Size = New Size(28, 28), .ImageAlign = ContentAlignment.MiddleCenter}
            AddHandler _Przycisk.Click, Sub(s, e) Przekaz("JK_Panel_Button_Klik", s, e)
            _Przyciski.Add(_Przycisk)
            Przyciski.Controls.Add(_Przycisk)
        Next
        JK_Panel_Button1 = _Przyciski(0) : JK_Panel_Button2 = _Przyciski(1) : JK_Panel_Button3 = _Przyciski(2)
        JK_Panel_Button4 = _Przyciski(3) : JK_Panel_Button5 = _Przyciski(4) : JK_Panel_Button6 = _Przyciski(5)
        JK_Panel_Button1.Image = Obrazek("+", "DODAJ")
        JK_Panel_Button2.Image = Obrazek("?", "LUPA")
        JK_Panel_Button3.Image = Obrazek("X", "KOSZ")
        Controls.Add(DataGridView)
        Controls.Add(Przyciski)
        Controls.Add(JK_Panel_CheckBox)
        Controls.Add(Pasek)
    End Sub

    Private Shared Function Obrazek(_Znak As String, _Tag As String) As Bitmap
        Dim _Obrazek As New Bitmap(24, 24)
        Using g = Graphics.FromImage(_Obrazek)
            g.DrawString(_Znak, SystemFonts.DefaultFont, Brushes.Black, 6, 5)
        End Using
        _Obrazek.Tag = _Tag
        Return _Obrazek
    End Function

    ''' <summary>Calls the owner's public method of that name, if it has one and the owner is not loading.</summary>
    Private Sub Przekaz(_Metoda As String, ParamArray _Argumenty() As Object)
        If JK_Panel_Shown OrElse JK_Panel_Wolajacy Is Nothing Then Exit Sub
        Dim _Info As MethodInfo = JK_Panel_Wolajacy.GetType.GetMethod(_Metoda, BindingFlags.Public Or BindingFlags.Instance)
        If _Info IsNot Nothing Then _Info.Invoke(JK_Panel_Wolajacy, _Argumenty)
    End Sub

    Public Property JK_Panel_Text As String
        Get
            Return Tytul.Text
        End Get
        Set(value As String)
            Tytul.Text = value
            Tytul.Refresh()
        End Set
    End Property

    Public Property JK_Panel_CheckBox_Visible As Boolean
        Get
            Return JK_Panel_CheckBox.Visible
        End Get
        Set(value As Boolean)
            JK_Panel_CheckBox.Visible = value
        End Set
    End Property

    Public Property JK_Panel_Button_Zwin_Rozwin_Visible As Boolean
        Get
            Return JK_Panel_Button_Zwin_Rozwin.Visible
        End Get
        Set(value As Boolean)
            JK_Panel_Button_Zwin_Rozwin.Visible = value
        End Set
    End Property

    ''' <summary>How many of the six buttons are shown, from the first.</summary>
    Public Property JK_Panel_Buttons_Count As Integer
        Get
            Return Przyciski.Controls.Cast(Of Control).Count(Function(b) b.Visible)
        End Get
        Set(value As Integer)
            For i As Integer = 0 To Przyciski.Controls.Count - 1
                Przyciski.Controls(i).Visible = i < value
            Next
        End Set
    End Property

    Public Property JK_Panel_Button_Visibled As Boolean
        Get
            Return Przyciski.Visible
        End Get
        Set(value As Boolean)
            Przyciski.Visible = value
        End Set
    End Property

    ''' <summary>The panel's height when it is expanded.</summary>
    Public Property JK_Panel_Height As Integer
        Get
            Return _Wysokosc
        End Get
        Set(value As Integer)
            _Wysokosc = value
            Height = value
        End Set
    End Property

    Private Sub Zwin_Rozwin(sender As Object, e As EventArgs) Handles JK_Panel_Button_Zwin_Rozwin.Click
        Dim _Zwin As Boolean = DataGridView.Visible
        DataGridView.Visible = Not _Zwin
        Przyciski.Visible = Not _Zwin
        JK_Panel_Button_Zwin_Rozwin.Text = If(_Zwin, "+", "-")
        Height = If(_Zwin, Pasek.Height, _Wysokosc)
    End Sub

    Private Sub CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles JK_Panel_CheckBox.CheckedChanged
        Przekaz("JK_Panel_CheckBox_CheckedChanged", JK_Panel_CheckBox, e)
    End Sub

    Private Sub DataGridView_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridView.RowsAdded
        Przekaz("JK_Panel_DataGridView_RowsAdded", DataGridView, e)
    End Sub

    ' The owner's RowEnter reads SelectedRows(0), so it is passed on once the selection is the new row.
    Private Sub DataGridView_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView.SelectionChanged
        If DataGridView.SelectedRows.Count > 0 Then
            Przekaz("JK_Panel_DataGridView_RowEnter", DataGridView, New DataGridViewCellEventArgs(Math.Max(0, DataGridView.CurrentCellAddress.X), DataGridView.SelectedRows(0).Index))
        End If
        Przekaz("JK_Panel_DataGridView_SelectionChanged", DataGridView, e)
    End Sub

    ''' <summary>Marks the header of the clicked cell's column and unmarks the others.</summary>
    Private Sub DataGridView_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView.CellClick
        If e.ColumnIndex < 0 OrElse e.RowIndex < 0 Then Exit Sub
        For Each _Kolumna As DataGridViewColumn In DataGridView.Columns
            _Kolumna.HeaderCell.Style.BackColor = If(_Kolumna.Index = e.ColumnIndex, Kolor_Zaznaczonej_Kolumny, Color.Empty)
        Next
    End Sub

End Class

''' <summary>
''' The panel's grid. Its rows are enumerated by index, as on .NET, so that a loop over them may insert
''' rows (Mono's own enumerator throws then).
''' </summary>
Friend Class JK_DataGridView
    Inherits System.Windows.Forms.DataGridView

    Protected Overrides Function CreateRowsInstance() As DataGridViewRowCollection
        Return New Wiersze(Me)
    End Function

    Private Class Wiersze
        Inherits DataGridViewRowCollection
        Implements IEnumerable

        Public Sub New(_Grid As System.Windows.Forms.DataGridView)
            MyBase.New(_Grid)
        End Sub

        Private Iterator Function Po_Indeksie() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim i As Integer = 0
            While i < Count
                Yield Me(i)
                i += 1
            End While
        End Function
    End Class
End Class
