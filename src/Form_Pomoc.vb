''' <summary>The help window that Button_Pomoc opens: a plain window.</summary>
Public Class Form_Pomoc
    Inherits Form

    Public Sub New()
        Text = "Pomoc"
        ' ClientSize excludes the title bar and borders; the label does not scroll, so text taller
        ' than this area is cut off.
        ClientSize = New Size(460, 220)
        ' The label fills the client area with 10-pixel padding, and each vbCrLf pair leaves a
        ' blank line between the help's sections.
        Controls.Add(New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(10), .Text =
            "Zatowarowanie dokumentu z bufora." & vbCrLf & vbCrLf &
            "Górna lista: pozycje dokumentu z dostępnością (na dzień dokumentu albo na dzisiaj)." & vbCrLf &
            "Zaznacz pozycję, aby zobaczyć jej zamienniki i stany na innych magazynach;" & vbCrLf &
            "zaznaczone wiersze dodaje przycisk panelu." & vbCrLf &
            "Przyciski pozycji: dodaj z cennika, zmień ilość i cenę, usuń, w górę, w dół," & vbCrLf &
            "uzupełnij towar złożony wg receptury." & vbCrLf & vbCrLf &
            "Zapisz przebudowuje pozycje dokumentu w systemie."})
    End Sub

End Class
