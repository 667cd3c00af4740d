' Test helpers: the program's windows live on one UI thread (VB's default form instances are per
' thread), modal dialogs are answered from a timer on that thread, the demo data is reset per test.
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports JK_Bibliotekax_4
Imports JK_Zatowarowanie

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

Public Module Pomocnicze

    Private ReadOnly Kolejka As New BlockingCollection(Of Action)
    Private ReadOnly Watek As Thread = Uruchom_Watek()
    ''' <summary>Errors raised inside the program's event handlers (Application.ThreadException).</summary>
    Public ReadOnly Bledy As New List(Of Exception)

    Private Function Uruchom_Watek() As Thread
        Dim _Watek As New Thread(Sub()
                                     AddHandler Application.ThreadException, Sub(s, e) Bledy.Add(e.Exception)
                                     For Each _Akcja In Kolejka.GetConsumingEnumerable()
                                         _Akcja()
                                     Next
                                 End Sub) With {.IsBackground = True}
        _Watek.SetApartmentState(ApartmentState.STA)
        _Watek.Start()
        Return _Watek
    End Function

    ''' <summary>Runs the action on the UI thread and rethrows what it threw.</summary>
    Public Sub UI(_Akcja As Action)
        Dim _Blad As Exception = Nothing
        Using _Gotowe As New ManualResetEventSlim
            Kolejka.Add(Sub()
                            Try
                                _Akcja()
                            Catch ex As Exception
                                _Blad = ex
                            End Try
                            _Gotowe.Set()
                        End Sub)
            _Gotowe.Wait()
        End Using
        If _Blad IsNot Nothing Then ExceptionDispatchInfo.Capture(_Blad).Throw()
    End Sub

    ''' <summary>Once a window of type T is shown, answers it with the action (on the UI thread).</summary>
    Public Sub Odpowiedz(Of T As Form)(_Odpowiedz As Action(Of T), Optional _Gotowe As Func(Of T, Boolean) = Nothing)
        Dim _Zegar As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler _Zegar.Tick, Sub()
                                    Dim _Okno As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                                    If _Okno Is Nothing OrElse (_Gotowe IsNot Nothing AndAlso Not _Gotowe(_Okno)) Then Exit Sub
                                    _Zegar.Dispose()
                                    Try
                                        _Odpowiedz(_Okno)
                                    Catch
                                        _Okno.Close()
                                        Throw
                                    End Try
                                End Sub
        _Zegar.Start()
    End Sub

    ''' <summary>Answers the next message with its n-th button and keeps its text.</summary>
    Public Function Odpowiedz_Komunikat(_Przycisk As Integer) As Func(Of String)
        Dim _Tekst As String = Nothing
        Odpowiedz(Of Module_Komunikat.JK_Komunikat_Okno)(Sub(k)
                                                             _Tekst = k.Controls(0).Text
                                                             k.Przyciski(_Przycisk - 1).PerformClick()
                                                         End Sub)
        Return Function() _Tekst
    End Function

    ''' <summary>The main window, the program's default instance.</summary>
    Public ReadOnly Property Okno As Form_Zatowarowanie
        Get
            Return JK_Zatowarowanie.My.MyProject.Forms.Form_Zatowarowanie
        End Get
    End Property

    Public ReadOnly Property Pozycje As DataGridView
        Get
            Return Okno.JK_Panel1.DataGridView
        End Get
    End Property

    ''' <summary>The demo database as demo.sql makes it.</summary>
    Public Sub Dane_Demo()
        ' The main window's New opens the program's connection.
        If Okno Is Nothing Then Exit Sub
        Dim _Katalog As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not Directory.Exists(Path.Combine(_Katalog.FullName, "stubs"))
            _Katalog = _Katalog.Parent
        End While
        Module_JK_Tabele.Tabela_WykonajPolecenie("TRUNCATE cdn.TraNagRelacje, cdn.DokAtrybuty, cdn.TraElemAtr, cdn.TraElem, cdn.TraNag, cdn.DefAtrybuty, cdn.Rabaty, " &
            "cdn.ProdSkladniki, cdn.ProdReceptury, cdn.TwrZamienniki, cdn.TwrIlosci, cdn.Towary, cdn.Kontrahenci, cdn.Magazyny RESTART IDENTITY; " &
            File.ReadAllText(Path.Combine(_Katalog.FullName, "stubs", "Optima", "demo.sql")))
    End Sub

    ''' <summary>
    ''' Opens a document as the program goes on to the next one: closing the main window asks for a
    ''' document (answered here) and loads it. The first Show runs Load, whose command line is the test
    ''' runner's, not a document ID; its error is caught and the window stays.
    ''' </summary>
    Public Sub Otworz(_Typ As String, _Numer As String, Optional _W_Oknie_Wyboru As Action(Of Form_Wybor_Dokumentu) = Nothing)
        Dane_Demo()
        If Not Okno.Visible Then
            Okno.Show()
            Bledy.Clear()
        End If
        Module_Form_Zatowarowanie.Parameters = ""
        Odpowiedz(Of Form_Wybor_Dokumentu)(Sub(w)
                                               If _W_Oknie_Wyboru IsNot Nothing Then _W_Oknie_Wyboru(w)
                                               Dim _Radio = w.Controls.OfType(Of RadioButton).First(Function(r) r.Text = _Typ)
                                               _Radio.Checked = True
                                               w.JK_Panel1.DataGridView.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Dokumenty_Nr_Pelny").Value = _Numer).Selected = True
                                               w.Button_OK.PerformClick()
                                           End Sub)
        Okno.Close()
        Bez_Bledow()
    End Sub

    ''' <summary>Fails on what the program's event handlers threw.</summary>
    Public Sub Bez_Bledow()
        If Bledy.Count > 0 Then
            Dim _Blad = Bledy(0)
            Bledy.Clear()
            ExceptionDispatchInfo.Capture(_Blad).Throw()
        End If
    End Sub

    ''' <summary>Selects the first line with this index in a grid of the main window.</summary>
    Public Function Wybierz(_Grid As DataGridView, _Kolumna As String, _Indeks As String) As DataGridViewRow
        Dim _Row = _Grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(_Kolumna).Value = _Indeks)
        _Grid.ClearSelection()
        _Row.Selected = True
        Return _Row
    End Function

    ''' <summary>A click on a cell, as the grid raises it.</summary>
    Public Sub Kliknij(_Grid As DataGridView, _Wiersz As Integer, _Kolumna As String)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(_Grid, {New DataGridViewCellEventArgs(_Grid.Columns(_Kolumna).Index, _Wiersz)})
    End Sub

    ''' <summary>Calls a private handler of the main window (the timer tick), or of another one.</summary>
    Public Sub Wywolaj(_Metoda As String, Optional _Okno As Form_Zatowarowanie = Nothing)
        If _Okno Is Nothing Then _Okno = Okno
        GetType(Form_Zatowarowanie).GetMethod(_Metoda, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(_Okno, {_Okno, EventArgs.Empty})
    End Sub

    Public Function Kolumna(_Grid As DataGridView, _Nazwa As String) As List(Of String)
        Return _Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(_Nazwa).Value)).ToList
    End Function

End Module
