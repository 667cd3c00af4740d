' Stand-in for the author's shared library JK_Bibliotekax_4 (not to be had): the base form, messages,
' the status window, the progress window and the mouse-over highlight.

''' <summary>Base form of the program's windows: a status strip at the top and at the bottom.</summary>
Public Class Form_Pusta
    Inherits Form

    Public SS_Gorny As New StatusStrip With {.Dock = DockStyle.Top, .Visible = False}
    Public SS_Dolny As New StatusStrip With {.Dock = DockStyle.Bottom, .Visible = False}
    Public _Form_Opcje As New Form

    Public Sub New()
        Controls.Add(SS_Gorny)
        Controls.Add(SS_Dolny)
    End Sub

End Class

Public Module JK_Funkcje_Graficzne

    Public Enum _Tlo
        Information
        Pomaranczowy
        Czerwony
        Zolte
    End Enum

    Public Enum _Ikona
        Uwaga
        Wielki_Wykrzycznik
        Pytajnik
    End Enum

    Public Enum _Button_Ikona
        Brak
        Ok
        OK_16x16
        Wszystko_OK_16x16
        kx_no2_small
        kx_swich_on3
    End Enum

    Private ReadOnly Podswietlenie As Color = Color.LightSkyBlue

    ''' <summary>Highlights each button of the form while the mouse is over it.</summary>
    Public Sub JK_Dodaj_Handler_MouseEnter_Leave(_Kontrolka As Control)
        For Each _Dziecko As Control In _Kontrolka.Controls
            If TypeOf _Dziecko Is ButtonBase Then
                Dim _Kolor As Color = _Dziecko.BackColor
                AddHandler _Dziecko.MouseEnter, Sub(s, e) CType(s, Control).BackColor = Podswietlenie
                AddHandler _Dziecko.MouseLeave, Sub(s, e) CType(s, Control).BackColor = _Kolor
            End If
            JK_Dodaj_Handler_MouseEnter_Leave(_Dziecko)
        Next
    End Sub

End Module

Public Module Module_Komunikat

    Public Enum JK_Komunikat_DialogResult_Enum
        Brak = 0
        Wybor_Button1 = 1
        Button1 = 1
        Wybor_Button2 = 2
        Button2 = 2
        Wybor_Button3 = 3
        Button3 = 3
    End Enum

    ''' <summary>The message window: "|" breaks lines, up to three buttons, OK when none is given.</summary>
    Public Class JK_Komunikat_Okno
        Inherits Form
        Public ReadOnly Przyciski As New List(Of Button)
        Public Wybor As JK_Komunikat_DialogResult_Enum = JK_Komunikat_DialogResult_Enum.Brak
    End Class

    Private ReadOnly Tla As New Dictionary(Of _Tlo, Color) From {
        {_Tlo.Information, Color.AliceBlue}, {_Tlo.Pomaranczowy, Color.NavajoWhite},
        {_Tlo.Czerwony, Color.LightCoral}, {_Tlo.Zolte, Color.LightYellow}}

    Public Function JK_Komunikat(_Tlo As _Tlo, _Ikona As _Ikona, _Tytul As String, _Tekst As String,
                                 Optional _Button1_Tekst As String = "", Optional _Button1_Ikona As _Button_Ikona = _Button_Ikona.Brak,
                                 Optional _Button2_Tekst As String = "", Optional _Button2_Ikona As _Button_Ikona = _Button_Ikona.Brak,
                                 Optional _Modalny As Boolean = True, Optional _Czas As Integer = -1,
                                 Optional _Domyslny As DialogResult = DialogResult.None, Optional _Szerokosc As Integer = -1,
                                 Optional _Button3_Tekst As String = "", Optional _Button3_Ikona As _Button_Ikona = _Button_Ikona.Brak,
                                 Optional _Wlasciciel As Form = Nothing) As JK_Komunikat_DialogResult_Enum
        Dim _Okno As New JK_Komunikat_Okno With {.Text = _Tytul, .BackColor = Tla(_Tlo), .StartPosition = FormStartPosition.CenterScreen,
                                                 .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False,
                                                 .ClientSize = New Size(If(_Szerokosc > 0, _Szerokosc, 420), 200)}
        Dim _Uklad As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
        _Okno.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(10), .Text = _Ikona.ToString.Replace("_", " ") & ":" & vbCrLf & Replace(_Tekst, "|", vbCrLf)})
        _Okno.Controls.Add(_Uklad)
        Dim _Opisy = {_Button1_Tekst, _Button2_Tekst, _Button3_Tekst}
        Dim _Ikony = {_Button1_Ikona, _Button2_Ikona, _Button3_Ikona}
        For i As Integer = 0 To 2
            If _Opisy(i) <> "" OrElse _Ikony(i) <> _Button_Ikona.Brak OrElse (i = 0 AndAlso _Opisy.All(Function(t) t = "") AndAlso _Ikony.All(Function(b) b = _Button_Ikona.Brak)) Then
                Dim _Nr As Integer = i + 1
                Dim _Przycisk As New Button With {.AutoSize = True, .Text = If(_Opisy(i) <> "", _Opisy(i), If(_Ikony(i) = _Button_Ikona.Brak, "OK", _Ikony(i).ToString))}
                AddHandler _Przycisk.Click, Sub()
                                                _Okno.Wybor = _Nr
                                                _Okno.Close()
                                            End Sub
                _Okno.Przyciski.Add(_Przycisk)
                _Uklad.Controls.Add(_Przycisk)
            End If
        Next
        _Okno.ShowDialog(_Wlasciciel)
        _Okno.Dispose()
        Return _Okno.Wybor
    End Function

End Module

Public Module Module_Form_Status

    Public Class JK_Form_Status
        Inherits Form
        Public ReadOnly Opis As New RichTextBox With {.Dock = DockStyle.Fill, .ReadOnly = True}
        Public Sub New()
            Text = "Status"
            Size = New Size(520, 360)
            Controls.Add(Opis)
        End Sub
    End Class

    Private _Form_Status As JK_Form_Status

    ''' <summary>The status window; a closed one is replaced by a new one.</summary>
    Public ReadOnly Property Form_Status As JK_Form_Status
        Get
            If _Form_Status Is Nothing OrElse _Form_Status.IsDisposed Then _Form_Status = New JK_Form_Status
            Return _Form_Status
        End Get
    End Property

    ''' <summary>Shows the status window and appends a line: "#C" marks an error (red), "#Z" a success (green).</summary>
    Public Sub Form_Status_Dodaj_Opis(_Tekst As String)
        Dim _Kolor As Color = Color.Black
        If _Tekst.StartsWith("#C") Then _Kolor = Color.Red
        If _Tekst.StartsWith("#Z") Then _Kolor = Color.Green
        If _Kolor <> Color.Black Then _Tekst = _Tekst.Substring(2)
        With Form_Status
            If Not .Visible Then .Show()
            .Opis.SelectionStart = .Opis.TextLength
            .Opis.SelectionColor = _Kolor
            .Opis.AppendText(_Tekst & vbCrLf)
            .Refresh()
        End With
    End Sub

End Module

''' <summary>A small "please wait" window.</summary>
Public Class JK_Progress
    Inherits Form
    Public Sub New()
        Text = "Proszę czekać..."
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterParent
        Size = New Size(260, 70)
        Controls.Add(New ProgressBar With {.Dock = DockStyle.Fill, .Style = ProgressBarStyle.Marquee})
    End Sub
End Class

Public Module Module_JK_Progress

    Public Sub JK_Progres_Pokaz(_Form As Form, _Progress As JK_Progress)
        If _Form.Visible Then _Progress.Show(_Form) Else _Progress.Show()
        _Progress.Refresh()
    End Sub

    Public Sub JK_Progres_Ukryj(_Progress As JK_Progress)
        _Progress.Close()
        ' Mono leaves the window on screen when its owner is the visible modal picker: Dispose removes it.
        _Progress.Dispose()
    End Sub

End Module
