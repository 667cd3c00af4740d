' Stand-in for the author's shared library JK_Bibliotekax_4 (not to be had): settings, extra parameters
' and the licence state. Settings live in the current user's registry (under Mono: ~/.mono/registry).
Imports Microsoft.Win32

Public Module JK_Rejestry

    ' Where the database is when nothing is stored: this machine, the stand-in cluster of stubs/Optima/baza.sh.
    Private ReadOnly Domyslne As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"Serwer_Nazwa", "localhost"}, {"Serwer_Port", "5433"}, {"Serwer_Uzytkownik", "postgres"},
        {"Serwer_Haslo", ""}, {"Serwer_Baza_Akronim", "DEMO"}}

    Private Function Klucz() As RegistryKey
        Dim _Program = Reflection.Assembly.GetEntryAssembly()
        Return Registry.CurrentUser.CreateSubKey("Software\JK\" & If(_Program Is Nothing, "JK", _Program.GetName.Name))
    End Function

    ''' <summary>The stored value, else the registered parameter's default, else "".</summary>
    Public Function Rejestr_Odczytaj(_Nazwa As String, Optional _Pokaz_Blad As Boolean = True) As Object
        Using _Klucz = Klucz()
            Dim _Wartosc = _Klucz.GetValue(_Nazwa)
            If _Wartosc IsNot Nothing Then Return _Wartosc.ToString
        End Using
        Dim _Parametr = MyApp_Par_Dodatkowe.Znajdz(_Nazwa)
        If _Parametr IsNot Nothing Then Return _Parametr.Domyslna
        If Domyslne.ContainsKey(_Nazwa) Then Return Domyslne(_Nazwa)
        Return ""
    End Function

    Public Sub Rejestr_Zapisz(_Nazwa As String, _Wartosc As Object)
        Using _Klucz = Klucz()
            _Klucz.SetValue(_Nazwa, CStr(_Wartosc))
        End Using
    End Sub

    Public Function Rejestr_Czy_jest(_Nazwa As String) As Boolean
        Using _Klucz = Klucz()
            Return _Klucz.GetValue(_Nazwa) IsNot Nothing
        End Using
    End Function

    ''' <summary>The ERP's folder (setting Sciezka_Optima), the program's folder by default.</summary>
    Public Function Rejestr_Odczytaj_Sciezka_Optima() As String
        Dim _Sciezka As String = Rejestr_Odczytaj("Sciezka_Optima").ToString
        Return If(_Sciezka.Trim = "", AppDomain.CurrentDomain.BaseDirectory, _Sciezka)
    End Function

End Module

Public Module JK_Struktury

    ''' <summary>The program's extra parameters; each reads back its default until it is stored.</summary>
    Public MyApp_Par_Dodatkowe As New MyApp_Par_Dodatkowe_Class

    ' No licence: the stand-in makes no key, so the program runs as the unlicensed version.
    Public _Licencja_WersjaNr As Integer = 0
    Public _Czy_Wersja_Demo As Boolean = True

    Public Class MyApp_Par_Dodatkowe_Class

        Public ReadOnly Lista As New List(Of Par_Dodatkowy)

        Public Class Par_Dodatkowy
            Public Enum MyApp_Par_Dodatkowe_Enum_Typ_Elementow
                TextBox
                ComboBox
            End Enum
            Public Nazwa As String
            Public Domyslna As String
            Public Opis As String
            Public Typ As MyApp_Par_Dodatkowe_Enum_Typ_Elementow
            Public Elementy() As String
        End Class

        Public Sub AddNew(_Nazwa As String, _Domyslna As String, Optional _Opis As String = "", Optional _Typ As Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow = Par_Dodatkowy.MyApp_Par_Dodatkowe_Enum_Typ_Elementow.TextBox, Optional _Elementy() As String = Nothing)
            If Znajdz(_Nazwa) IsNot Nothing Then Exit Sub
            Lista.Add(New Par_Dodatkowy With {.Nazwa = _Nazwa, .Domyslna = _Domyslna, .Opis = _Opis, .Typ = _Typ, .Elementy = _Elementy})
        End Sub

        Public Function Znajdz(_Nazwa As String) As Par_Dodatkowy
            Return Lista.Find(Function(p) String.Equals(p.Nazwa, _Nazwa, StringComparison.OrdinalIgnoreCase))
        End Function

    End Class

End Module

Public Module Module_JK_Funkcje

    ''' <summary>DBNull (and Nothing) become _Domyslna.</summary>
    Public Function JK_Null(_Wartosc As Object, Optional _Domyslna As Object = "") As Object
        If _Wartosc Is Nothing OrElse IsDBNull(_Wartosc) Then Return _Domyslna
        Return _Wartosc
    End Function

    Public Function JK_Nothing(_Wartosc As Object, _Domyslna As Object) As Object
        If _Wartosc Is Nothing Then Return _Domyslna
        Return _Wartosc
    End Function

    Public Function JK_MAX(_A As Object, _B As Object) As Object
        Return If(_A > _B, _A, _B)
    End Function

    ''' <summary>
    ''' The stored password is hidden from readers in the author's library; the stand-in holds no
    ''' decoder and hands the value on unchanged.
    ''' </summary>
    Public Function JK_Kr(_Tekst As String) As String
        Return _Tekst
    End Function

End Module
