' Stand-in for the ERP's COM API (CDNBase, CDNHlmn, CDNHeal, CDNTwrb1), which cannot run here: a plain
' replacement that lets GenerujDokumenty.vb run on the PostgreSQL stand-in database (schema.sql).
' Collections are indexed by a filter text, the WHERE of a query on that database; the session's Save
' writes new documents, deleted and new lines, line attributes and document attributes.
' The licence server (HASP) is not rebuilt: its stand-in always refuses.
Imports Npgsql

Namespace CDNBase

    Public Interface ICollection
        Inherits IEnumerable
        Default ReadOnly Property Item(_Filtr As Object) As Object
        Function AddNew(Optional _Wzor As Object = Nothing) As Object
        Sub Delete(_Obiekt As Object)
    End Interface

    Public Class Application
        Public HASPServerCommandLine As String = ""

        ''' <summary>The licence server's answer: here it always refuses.</summary>
        Public ReadOnly Property HASPErrorDesc As String
            Get
                Return "Serwer licencji odmawia: brak licencji na tym stanowisku."
            End Get
        End Property

        ''' <summary>Connects to the company database CDN_&lt;_Baza&gt;; the module flags are taken as given.</summary>
        Public Function Login(_Operator As String, _Haslo As String, _Baza As String, ParamArray _Moduly() As Boolean) As Object
            ' _Operator, _Haslo and _Moduly are ignored and nothing is checked, so any call opens
            ' a session on CDN_<_Baza>, unlike the ERP's own API, whose login checks the operator
            ' and password.
            Return New Login(_Baza)
        End Function

        Public Sub UnlockApp()
        End Sub
    End Class

    Public Class Login
        Private ReadOnly Baza As String

        Friend Sub New(_Baza As String)
            Baza = _Baza
        End Sub

        Public Function CreateSession() As Object
            Return New Sesja(Baza)
        End Function
    End Class

    Public Class Sesja
        Private ReadOnly Polaczenie As NpgsqlConnection
        Friend ReadOnly Dokumenty As New List(Of CDNHlmn.IDokumentHaMag)
        Private Shared ReadOnly Typy As New Dictionary(Of Integer, String) From {{302, "FS"}, {306, "WZ"}}

        Friend Sub New(_Baza As String)
            ' The server: environment variable OPTIMA_SERWER, this machine's stand-in cluster by default.
            Dim _Serwer As String = Environment.GetEnvironmentVariable("OPTIMA_SERWER")
            Dim _Budowniczy As New NpgsqlConnectionStringBuilder(If(String.IsNullOrEmpty(_Serwer), "Host=localhost;Port=5433;Username=postgres", _Serwer)) With {.Database = "CDN_" & _Baza}
            Polaczenie = New NpgsqlConnection(_Budowniczy.ConnectionString)
            Polaczenie.Open()
        End Sub

        Friend Function Tabela(_Sql As String, ParamArray _Parametry() As Object) As DataTable
            Dim _Tabela As New DataTable
            Using _Adapter As New NpgsqlDataAdapter(Polecenie(_Sql, _Parametry))
                _Adapter.Fill(_Tabela)
            End Using
            Return _Tabela
        End Function

        Friend Function Wartosc(_Sql As String, ParamArray _Parametry() As Object) As Object
            Using _Polecenie = Polecenie(_Sql, _Parametry)
                Return _Polecenie.ExecuteScalar()
            End Using
        End Function

        Private Function Polecenie(_Sql As String, _Parametry() As Object) As NpgsqlCommand
            Dim _Polecenie As New NpgsqlCommand(_Sql, Polaczenie)
            For i As Integer = 0 To _Parametry.Length - 1
                _Polecenie.Parameters.AddWithValue("p" & i, _Parametry(i))
            Next
            Return _Polecenie
        End Function

        Public Function CreateObject(_ProgId As String, Optional _Parametr As Object = Nothing) As Object
            Select Case _ProgId
                Case "CDN.DokumentyHaMag" : Return New CDNHlmn.DokumentyHaMag(Me)
                Case "CDN.Kontrahenci" : Return New Kolekcja(Me, "cdn.Kontrahenci", "Knt_KntId", "", Function(id) New CDNHeal.IKontrahent With {.ID = id})
                Case "CDN.FormyPlatnosci" : Return New Kolekcja(Me, "cdn.FormyPlatnosci", "FPl_FPlId", "", Function(id) id)
                Case "CDN.Magazyny" : Return New CDNHlmn.Magazyny(Me)
                Case "CDN.DefAtrybuty" : Return New CDNTwrb1.DefAtrybuty(Me)
            End Select
            Throw New ArgumentException("Nieznany obiekt: " & _ProgId)
        End Function

        ''' <summary>Writes the session's changes in one transaction.</summary>
        Public Sub Save()
            Using _Transakcja = Polaczenie.BeginTransaction()
                For Each _Dok In Dokumenty
                    If _Dok.ID = 0 Then
                        _Dok.ID = Wartosc("INSERT INTO cdn.TraNag (TrN_NumerPelny, TrN_Rodzaj, TrN_TypDokumentu, TrN_Bufor, TrN_DataWys, TrN_DataOpe, TrN_PodID, TrN_MagZrdId) " &
                                          "VALUES ('', @p0, @p1, @p2, @p3, @p3, @p4, @p5) RETURNING TrN_TrNId", _Dok.Rodzaj, _Dok.TypDokumentu, _Dok.Bufor, _Dok.DataWys.Date, _Dok.Podmiot, _Dok.MagazynZrodlowy)
                        Wartosc("UPDATE cdn.TraNag SET TrN_NumerPelny = @p0 WHERE TrN_TrNId = @p1", If(Typy.ContainsKey(_Dok.TypDokumentu), Typy(_Dok.TypDokumentu), "DOK") & "/" & _Dok.ID & "/" & _Dok.DataWys.Year, _Dok.ID)
                    End If
                    For Each _Poz As CDNHlmn.IElementHaMag In _Dok.Elementy.Usuniete
                        Wartosc("DELETE FROM cdn.TraElemAtr WHERE TrA_TrEId = @p0", _Poz.ID)
                        Wartosc("DELETE FROM cdn.TraElem WHERE TrE_TrEId = @p0", _Poz.ID)
                    Next
                    _Dok.Elementy.Usuniete.Clear()
                    Dim _Lp As Integer = Wartosc("SELECT coalesce(max(TrE_Lp), 0) FROM cdn.TraElem WHERE TrE_TrNId = @p0", _Dok.ID)
                    For Each _Poz As CDNHlmn.IElementHaMag In _Dok.Elementy
                        If _Poz.ID <> 0 Then Continue For
                        _Lp += 1
                        _Poz.ID = Wartosc("INSERT INTO cdn.TraElem (TrE_TrNId, TrE_Lp, TrE_TwrId, TrE_Ilosc, TrE_Rabat, TrE_Cena) VALUES (@p0, @p1, @p2, @p3, @p4, @p5) RETURNING TrE_TrEId",
                                          _Dok.ID, _Lp, _Poz.TowarID, CDec(_Poz.Ilosc), CDec(_Poz.Rabat), _Poz.CenaT)
                        For Each _Atr As CDNHlmn.ElementAtrybutClass In _Poz.Atrybuty
                            If _Atr.ID = 0 Then _Atr.ID = Wartosc("INSERT INTO cdn.TraElemAtr (TrA_TrEId, TrA_DeAId, TrA_Wartosc) VALUES (@p0, @p1, @p2) RETURNING TrA_TrAId", _Poz.ID, _Atr.DeAId, _Atr.Wartosc)
                        Next
                    Next
                    For Each _Atr As CDNTwrb1.DokAtrybut In _Dok.Atrybuty
                        If _Atr.ID = 0 Then _Atr.ID = Wartosc("INSERT INTO cdn.DokAtrybuty (DAt_TrNId, DAt_DeAId, DAt_Kod, DAt_WartoscTxt) SELECT @p0, DeA_DeAId, DeA_Kod, @p2 FROM cdn.DefAtrybuty WHERE DeA_DeAId = @p1 RETURNING DAt_DAtId", _Dok.ID, _Atr.DeAID, _Atr.Wartosc)
                    Next
                Next
                _Transakcja.Commit()
            End Using
        End Sub
    End Class

    ''' <summary>A collection of the ERP's objects: a filter text finds one in the database.</summary>
    Public Class Kolekcja
        Implements ICollection

        Private ReadOnly Sesja As Sesja
        Private ReadOnly Tabela, Klucz, Rodzic As String
        Private ReadOnly Wczytaj As Func(Of Integer, Object)
        Friend Nowy As Func(Of Object)
        Friend ReadOnly Elementy As New List(Of Object)
        Friend ReadOnly Usuniete As New List(Of Object)

        Friend Sub New(_Sesja As Sesja, _Tabela As String, _Klucz As String, _Rodzic As String, _Wczytaj As Func(Of Integer, Object))
            Sesja = _Sesja : Tabela = _Tabela : Klucz = _Klucz : Rodzic = _Rodzic : Wczytaj = _Wczytaj
        End Sub

        Default Public ReadOnly Property Item(_Filtr As Object) As Object Implements ICollection.Item
            Get
                Dim _Id = Sesja.Wartosc("SELECT " & Klucz & " FROM " & Tabela & " WHERE (" & _Filtr & ")" & If(Rodzic = "", "", " AND " & Rodzic) & " ORDER BY 1 LIMIT 1")
                If _Id Is Nothing Then Throw New KeyNotFoundException("Nie znaleziono: " & CStr(_Filtr))
                Return Wczytaj(CInt(_Id))
            End Get
        End Property

        Public Function AddNew(Optional _Wzor As Object = Nothing) As Object Implements ICollection.AddNew
            Dim _Obiekt = Nowy()
            Elementy.Add(_Obiekt)
            Return _Obiekt
        End Function

        Public Sub Delete(_Obiekt As Object) Implements ICollection.Delete
            If Elementy.Remove(_Obiekt) Then Usuniete.Add(_Obiekt)
        End Sub

        ''' <summary>Enumerates a copy, so Delete is safe while the caller enumerates.</summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Elementy.ToArray.GetEnumerator
        End Function
    End Class

End Namespace

Namespace CDNHlmn

    Public Class DokumentyHaMag
        Inherits CDNBase.Kolekcja
        Friend Sub New(_Sesja As CDNBase.Sesja)
            MyBase.New(_Sesja, "cdn.TraNag", "TrN_TrNId", "", Function(id) New IDokumentHaMag(_Sesja, id))
            Nowy = Function() New IDokumentHaMag(_Sesja, 0)
        End Sub
    End Class

    Public Class IDokumentHaMag
        Public ID As Integer
        Public Rodzaj, TypDokumentu As Integer
        Public Bufor As Integer = 1
        Public DataWys As Date = Today
        Public Podmiot, MagazynZrodlowy As Object
        Public ReadOnly Elementy, Atrybuty As CDNBase.Kolekcja

        Friend Sub New(_Sesja As CDNBase.Sesja, _Id As Integer)
            ID = _Id
            Elementy = New CDNBase.Kolekcja(_Sesja, "cdn.TraElem", "TrE_TrEId", "TrE_TrNId = " & _Id, Function(id) New ElementHaMagClass(_Sesja, id)) With {.Nowy = Function() New ElementHaMagClass(_Sesja, 0)}
            Atrybuty = New CDNBase.Kolekcja(_Sesja, "cdn.DokAtrybuty", "DAt_DAtId", "DAt_TrNId = " & _Id, Function(id) New CDNTwrb1.DokAtrybut With {.ID = id}) With {.Nowy = Function() New CDNTwrb1.DokAtrybut}
            If _Id <> 0 Then
                Dim _Naglowek As DataRow = _Sesja.Tabela("SELECT * FROM cdn.TraNag WHERE TrN_TrNId = @p0", _Id).Rows(0)
                Rodzaj = _Naglowek("TrN_Rodzaj") : TypDokumentu = _Naglowek("TrN_TypDokumentu") : Bufor = _Naglowek("TrN_Bufor")
                DataWys = _Naglowek("TrN_DataWys") : Podmiot = _Naglowek("TrN_PodID") : MagazynZrodlowy = _Naglowek("TrN_MagZrdId")
                For Each _Wiersz As DataRow In _Sesja.Tabela("SELECT TrE_TrEId FROM cdn.TraElem WHERE TrE_TrNId = @p0 ORDER BY TrE_Lp", _Id).Rows
                    Elementy.Elementy.Add(New ElementHaMagClass(_Sesja, _Wiersz(0)))
                Next
            End If
            _Sesja.Dokumenty.Add(Me)
        End Sub
    End Class

    Public Class IElementHaMag
        Protected ReadOnly Sesja As CDNBase.Sesja
        Public ID, TowarID As Integer
        Public Ilosc, Rabat As Double
        Public CenaT As Decimal
        Public ReadOnly Atrybuty As CDNBase.Kolekcja

        Friend Sub New(_Sesja As CDNBase.Sesja, _Id As Integer)
            Sesja = _Sesja : ID = _Id
            Atrybuty = New CDNBase.Kolekcja(_Sesja, "cdn.TraElemAtr", "TrA_TrAId", "TrA_TrEId = " & _Id, Function(id) New ElementAtrybutClass With {.ID = id}) With {.Nowy = Function() New ElementAtrybutClass}
            If _Id <> 0 Then
                Dim _Wiersz As DataRow = _Sesja.Tabela("SELECT * FROM cdn.TraElem WHERE TrE_TrEId = @p0", _Id).Rows(0)
                TowarID = _Wiersz("TrE_TwrId") : Ilosc = _Wiersz("TrE_Ilosc") : Rabat = _Wiersz("TrE_Rabat") : CenaT = _Wiersz("TrE_Cena")
            End If
        End Sub

        Public ReadOnly Property TowarKod As String
            Get
                Return Sesja.Wartosc("SELECT Twr_Kod FROM cdn.Towary WHERE Twr_TwrId = @p0", TowarID)
            End Get
        End Property

        Public ReadOnly Property TowarNazwa As String
            Get
                Return Sesja.Wartosc("SELECT Twr_Nazwa FROM cdn.Towary WHERE Twr_TwrId = @p0", TowarID)
            End Get
        End Property
    End Class

    Public Class ElementHaMagClass
        Inherits IElementHaMag

        Friend Sub New(_Sesja As CDNBase.Sesja, _Id As Integer)
            MyBase.New(_Sesja, _Id)
        End Sub

        Public ReadOnly Property Towar As CDNTwrb1.TowarClass
            Get
                Return New CDNTwrb1.TowarClass With {.ID = TowarID, .Produkt = Sesja.Wartosc("SELECT Twr_Produkt FROM cdn.Towary WHERE Twr_TwrId = @p0", TowarID)}
            End Get
        End Property
    End Class

    Public Class ElementAtrybutClass
        Public ID, DeAId As Integer
        Public Wartosc As String
    End Class

    Public Class Magazyny
        Inherits CDNBase.Kolekcja
        Friend Sub New(_Sesja As CDNBase.Sesja)
            MyBase.New(_Sesja, "cdn.Magazyny", "Mag_MagId", "", Function(id) New IMagazyn With {.ID = id})
        End Sub
    End Class

    Public Class IMagazyn
        Public ID As Integer
    End Class

End Namespace

Namespace CDNHeal
    Public Class IKontrahent
        Public ID As Integer
    End Class
End Namespace

Namespace CDNTwrb1

    Public Class DefAtrybuty
        Inherits CDNBase.Kolekcja
        Friend Sub New(_Sesja As CDNBase.Sesja)
            MyBase.New(_Sesja, "cdn.DefAtrybuty", "DeA_DeAId", "", Function(id) New DefAtrybut With {.ID = id})
        End Sub
    End Class

    Public Class DefAtrybut
        Public ID As Integer
    End Class

    Public Class DokAtrybut
        Public ID, DeAID As Integer
        Public Wartosc As String
    End Class

    Public Class TowarClass
        Public ID, Produkt As Integer
    End Class

End Namespace
