' Stand-in for the author's shared library JK_Bibliotekax_4 (not to be had): the database part.
' The ERP database is replaced by PostgreSQL (stubs/Optima/schema.sql); the program's own SQL runs on it
' unchanged, new SQL written here takes its values as parameters.
Imports System.Globalization
Imports Npgsql

Public Module Module_JK_Tabele

    Public Polaczenie As NpgsqlConnection

    ''' <summary>
    ''' Opens the connection to CDN_&lt;Serwer_Baza_Akronim&gt; from the settings (this machine by default).
    ''' The form's Tag tells the caller whether it worked.
    ''' </summary>
    Public Sub Ustal_Connection(_Form As Form, _Pokaz_Opcje As Boolean, _Moduly As String, _Pokaz_Blad As Boolean)
        Try
            Dim _Budowniczy As New NpgsqlConnectionStringBuilder With {
                .Host = JK_Rejestry.Rejestr_Odczytaj("Serwer_Nazwa"),
                .Port = CInt(JK_Rejestry.Rejestr_Odczytaj("Serwer_Port")),
                .Username = JK_Rejestry.Rejestr_Odczytaj("Serwer_Uzytkownik"),
                .Password = JK_Rejestry.Rejestr_Odczytaj("Serwer_Haslo"),
                .Database = "CDN_" & Replace(JK_Rejestry.Rejestr_Odczytaj("Serwer_Baza_Akronim"), "CDN_", "")}
            If Polaczenie IsNot Nothing Then Polaczenie.Dispose()
            Polaczenie = New NpgsqlConnection(_Budowniczy.ConnectionString)
            Polaczenie.Open()
            ' Dates are pasted into SQL in the current culture's format: the server reads them in that order.
            Dim _Wzor As String = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern.ToUpper
            Dim _Kolejnosc As String = If(_Wzor.StartsWith("Y"), "YMD", If(_Wzor.IndexOf("D") < _Wzor.IndexOf("M"), "DMY", "MDY"))
            Tabela_WykonajPolecenie("SET DateStyle TO ISO, " & _Kolejnosc, False, 0)
            _Form.Tag = True
        Catch ex As Exception
            _Form.Tag = False
            If _Pokaz_Blad Then JK_Komunikat(JK_Funkcje_Graficzne._Tlo.Czerwony, JK_Funkcje_Graficzne._Ikona.Wielki_Wykrzycznik, "Błąd", "Brak połączenia z bazą danych:|" & ex.Message)
        End Try
    End Sub

    Private Function Polecenie(_Sql As String, _Timeout As Integer, _Parametry() As Object) As NpgsqlCommand
        Dim _Polecenie As New NpgsqlCommand(_Sql, Polaczenie)
        If _Timeout > 0 Then _Polecenie.CommandTimeout = _Timeout
        If _Parametry IsNot Nothing Then
            For i As Integer = 0 To _Parametry.Length - 1
                _Polecenie.Parameters.AddWithValue("p" & i, _Parametry(i))
            Next
        End If
        Return _Polecenie
    End Function

    ''' <summary>
    ''' SELECT _Pola FROM _Tabele [WHERE _Warunki] [ORDER BY _Kolejnosc]; @p0, @p1 ... take _Parametry.
    ''' </summary>
    Public Function Tabela_Select(_Pola As String, _Tabele As String, _Warunki As String, Optional _Kolejnosc As String = "", Optional _Pokaz_Blad As Boolean = True, Optional _Timeout As Integer = 0, Optional _Parametry() As Object = Nothing) As DataTable
        Dim _Sql As String = "SELECT " & _Pola & " FROM " & _Tabele
        If _Warunki.Trim <> "" Then _Sql &= " WHERE " & _Warunki
        If _Kolejnosc.Trim <> "" Then _Sql &= " ORDER BY " & _Kolejnosc
        Dim _Tabela As New DataTable
        Try
            Using _Adapter As New NpgsqlDataAdapter(Polecenie(_Sql, _Timeout, _Parametry))
                _Adapter.Fill(_Tabela)
            End Using
        Catch ex As Exception
            Blad(ex, _Pokaz_Blad)
        End Try
        Return _Tabela
    End Function

    ''' <summary>
    ''' Inserts one row and returns the value of _Kolumna_Zwracana of the new row.
    ''' </summary>
    Public Function Tabela_Insert(_Tabela As String, _Kolumny As String, _Wartosci As String, _Kolumna_ID As String, _Kolumna_Zwracana As String) As Object
        Using _Polecenie = Polecenie("INSERT INTO " & _Tabela & " (" & _Kolumny & ") VALUES (" & _Wartosci & ") RETURNING " & _Kolumna_Zwracana, 0, Nothing)
            Return _Polecenie.ExecuteScalar()
        End Using
    End Function

    Public Function Tabela_WykonajPolecenie(_Sql As String, Optional _Pokaz_Blad As Boolean = True, Optional _Timeout As Integer = 0) As Integer
        Try
            Using _Polecenie = Polecenie(_Sql, _Timeout, Nothing)
                Return _Polecenie.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Blad(ex, _Pokaz_Blad)
            Return 0
        End Try
    End Function

    ''' <summary>A failed query does not throw: it is shown only when the caller asks for it.</summary>
    Private Sub Blad(ex As Exception, _Pokaz_Blad As Boolean)
        If _Pokaz_Blad Then JK_Komunikat(JK_Funkcje_Graficzne._Tlo.Czerwony, JK_Funkcje_Graficzne._Ikona.Wielki_Wykrzycznik, "Błąd", "Błąd zapytania:|" & ex.Message)
    End Sub

    ' Availability: stock minus reservations on each product's and warehouse's latest stock row
    ' (cdn.TwrIlosci) not after the given date.
    Private Const Stany_Na_Dzien As String =
        "FROM cdn.TwrIlosci i JOIN cdn.Magazyny m ON m.Mag_MagId = i.TwI_MagId " &
        "WHERE i.TwI_Data = (SELECT max(o.TwI_Data) FROM cdn.TwrIlosci o WHERE o.TwI_TwrId = i.TwI_TwrId AND o.TwI_MagId = i.TwI_MagId AND o.TwI_Data <= _data) "

    Private Sub Dodaj_Funkcje(_Nazwa As String, _Argumenty As String, _Kolumny As String, _Pola As String, _Warunek As String)
        If Tabela_Select("1", "pg_proc p JOIN pg_namespace n ON n.oid = p.pronamespace", "n.nspname = 'dbo' AND p.proname = @p0", "", False, 0, {_Nazwa.ToLower}).Rows.Count > 0 Then Exit Sub
        Tabela_WykonajPolecenie("CREATE FUNCTION dbo." & _Nazwa & "(_data timestamp" & _Argumenty & ") RETURNS TABLE (" & _Kolumny & ") LANGUAGE sql STABLE AS $$ SELECT " & _Pola & " " & Stany_Na_Dzien & _Warunek & " $$", False, 0)
    End Sub

    ''' <summary>Per product in one warehouse.</summary>
    Public Sub Dodaj_Funkcje_SQL_JK_DostepneMag(_Baza As String)
        Dodaj_Funkcje("JK_DostepneMag", ", _mag integer", "TwrId integer, Dostepne numeric", "i.TwI_TwrId, i.TwI_Ilosc - i.TwI_Rezerwacje", "AND i.TwI_MagId = _mag")
    End Sub

    ''' <summary>One product in one warehouse.</summary>
    Public Sub Dodaj_Funkcje_SQL_JK_DostepneMagTwr(_Baza As String)
        Dodaj_Funkcje("JK_DostepneMagTwr", ", _mag integer, _twr integer", "Dostepne numeric", "i.TwI_Ilosc - i.TwI_Rezerwacje", "AND i.TwI_MagId = _mag AND i.TwI_TwrId = _twr")
    End Sub

    ''' <summary>One product in every warehouse.</summary>
    Public Sub Dodaj_Funkcje_SQL_JK_DostepneTwr(_Baza As String)
        Dodaj_Funkcje("JK_DostepneTwr", ", _twr integer", "Dostepne numeric, Mag_Symbol varchar", "i.TwI_Ilosc - i.TwI_Rezerwacje, m.Mag_Symbol", "AND i.TwI_TwrId = _twr")
    End Sub

    ''' <summary>One product in every warehouse but the given one.</summary>
    Public Sub Dodaj_Funkcje_SQL_JK_DostepneNotMagTwr(_Baza As String)
        Dodaj_Funkcje("JK_DostepneNotMagTwr", ", _mag integer, _twr integer", "MagId integer, Mag_Symbol varchar, Dostepne numeric", "i.TwI_MagId, m.Mag_Symbol, i.TwI_Ilosc - i.TwI_Rezerwacje", "AND i.TwI_MagId <> _mag AND i.TwI_TwrId = _twr")
    End Sub

End Module
