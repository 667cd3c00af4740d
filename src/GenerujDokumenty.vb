' Rewrites one existing warehouse document in the ERP through its CDN COM objects, using the rows
' of the Form_Zatowarowanie grid. Generuj_Dokumenty is the entry point. It resolves two
' item-attribute definition IDs, logs in with JK_CDN_LogowanieAutomatyczne, opens a session and
' loads the document, contractor and warehouses into this module's public fields. It then either
' builds a separate linked FS document, or clears and refills the document's items through
' Wyczysc_Fakture and Dodaj_Pozycje_Faktury, followed by Zapis_Sesji and Wylogowanie. The public
' fields are the shared state, so login, session, loaded document and attribute IDs must be set in
' that order before the item routines run. Exceptions raised during the session work are caught,
' written to Module_Form_Status and flagged in GenerujDokumenty_BLAD instead of reaching the
' caller.
Imports JK_Bibliotekax_4

Public Module GenerujDokumenty

    ''' <summary>
    ''' Created once when the module loads and replaced with a fresh instance by every login.
    ''' Wylogowanie sets it to Nothing, so any other use must follow a call to
    ''' JK_CDN_LogowanieAutomatyczne.
    ''' </summary>
    Public JK_OPT_Application As New CDNBase.Application

    ''' <summary>
    ''' Both are late-bound Objects: JK_OPT_Login comes from Application.Login and JK_OPT_Sesja from
    ''' its CreateSession. Every CDN collection in this module is created through that session.
    ''' </summary>
    Public JK_OPT_Login As Object
    Public JK_OPT_Sesja As Object
    Public JK_OPT_Nieokreslony As Object = Nothing
    ''' <summary>
    ''' Set to True by Zapis_Sesji and Generuj_Dokumenty when they catch an exception. Nothing in
    ''' this module resets it to False.
    ''' </summary>
    Public GenerujDokumenty_BLAD As Boolean = False

    ''' <summary>
    ''' When False, Dodaj_Pozycje_Faktury skips grid rows whose Pozycje_Dostepne is 0; when True,
    ''' every row is passed on.
    ''' </summary>
    Public Bez_Niedostepnych As Boolean = False

    ''' <summary>
    ''' Generuj_Dokumenty copies these codes from __Atrybut_Zamiennik_ZA and
    ''' __Atrybut_IndeksZlozonego and looks up their IDs in CDN.DefAtrybuty before any item is
    ''' added. The IDs stay 0 until then.
    ''' </summary>
    Public Atrybut_Zamiennik_ZA_kod As String = ""
    Public Atrybut_Zamiennik_ZA_id As Int32 = 0

    Public Atrybut_IndeksZlozonego_kod As String = ""
    Public Atrybut_IndeksZlozonego_id As Int32 = 0

    Public Dok_Magazyn_ID As Int32 = 1

    ''' <summary>
    ''' Faktura is the one existing document, fetched by Trn_TrnID = Dok_Numer_ID, that all item
    ''' edits and the FS generation work on.
    ''' </summary>
    Public Faktury As CDNHlmn.DokumentyHaMag
    Public Faktura As CDNHlmn.IDokumentHaMag

    Public Kontrahenci As CDNBase.ICollection
    Public Kontrahent As CDNHeal.IKontrahent

    Public FormyPlatnosci As CDNBase.ICollection
    Public Magazyny As CDNHlmn.Magazyny

    Public Magazyn_Zrodlowy As CDNHlmn.IMagazyn
    Public Magazyn_Docelowy As CDNHlmn.IMagazyn

    ''' <summary>
    ''' _Czy_Dodawac_Atr_Rozbicia decides whether the split attribute is added after the items are
    ''' written. _Czy_Mozna_Kasowac_NIE_Zlozone is recomputed on each call of Dodaj_Pozycje_Faktury.
    ''' </summary>
    Public _Czy_Dodawac_Atr_Rozbicia As Boolean = False
    Public _Czy_Mozna_Rozbic_Zlozone As Boolean = False
    Public _Czy_Mozna_Kasowac_NIE_Zlozone As Boolean = False

    '--------------------------------------------------------------- LOGOWANIE - START

    Public Function JK_CDN_LogowanieAutomatyczne(_Moduly As String, _ComboBox_Bazy_Wielofirmowosc As ComboBox) As Boolean
        ' The result starts as False and becomes True only after Login returns with no HASP error.
        ' Every other exit, including an exception caught at the end, returns False.
        JK_CDN_LogowanieAutomatyczne = False

        Module_Form_Status.Form_Status_Dodaj_Opis("Rozpoczynam logowanie do Optimy...")

        Try
            '----------------------------------- pobieramy LOGINA
            Dim _Login As String = CStr(JK_Rejestry.Rejestr_Odczytaj("Nakladka_Operator"))

            '----------------------------------- pobieramy HASŁO
            Dim _Haslo As String = Module_JK_Funkcje.JK_Kr(CStr(JK_Rejestry.Rejestr_Odczytaj("Nakladka_Haslo")))

            '----------------------------------- pobieramy wybraną AKTUALNĄ BAZĘ
            Dim _Baza As String = ""
            ' Comparisons bind left to right, so this reads (_Licencja_WersjaNr > 1) = False, and
            ' a licence number of 1 or less uses the registry database. Replace strips every
            ' "CDN_", so "CDN_Firma" becomes "Firma".
            If _Licencja_WersjaNr > 1 = False Then
                _Baza = Replace(CStr(JK_Rejestry.Rejestr_Odczytaj("Serwer_Baza_Akronim")), "CDN_", "")
            Else
                ' Multi-company licences take the database name from the combo box text.
                ' Generuj_Dokumenty passes Nothing here, so its logins fall back to the registry
                ' acronym.
                If Not IsNothing(_ComboBox_Bazy_Wielofirmowosc) Then
                    ' Split always returns at least one element, so _Czesci(0) exists even when the
                    ' combo text has no ";". Only the text before the first ";" is used as the
                    ' database name.
                    Dim _Czesci() As String = _ComboBox_Bazy_Wielofirmowosc.Text.Split(";"c)
                    _Baza = _Czesci(0)
                Else
                    _Baza = Replace(CStr(JK_Rejestry.Rejestr_Odczytaj("Serwer_Baza_Akronim")), "CDN_", "")
                End If
            End If

            '----------------------------------------------------------
            'NAPRAWA BŁĘDU : Illegal characters in path.
            '----------------------------------------------------------
            JK_Rejestry.Rejestr_Odczytaj_Sciezka_Optima()
            '----------------------------------------------------------
            Environment.CurrentDirectory = JK_Rejestry.Rejestr_Odczytaj_Sciezka_Optima
            ' Both current-directory settings point at the program path from
            ' Rejestr_Odczytaj_Sciezka_Optima, and this happens before the Application object is
            ' created.
            My.Computer.FileSystem.CurrentDirectory = JK_Rejestry.Rejestr_Odczytaj_Sciezka_Optima
            '----------------------------------------------------------

            JK_OPT_Application = New CDNBase.Application

            ' A HASP server is passed to the application only when the registry value exists and
            ' is non-blank after trimming.
            If JK_Rejestry.Rejestr_Czy_jest("Serwer_HASP") = True Then
                Dim _Serwer_HASP As String = JK_Rejestry.Rejestr_Odczytaj("Serwer_HASP").ToString.Trim
                If _Serwer_HASP <> "" Then
                    JK_OPT_Application.HASPServerCommandLine = _Serwer_HASP
                End If
            End If

            '----------------------------------- MODUŁY
            If JK_Rejestry.Rejestr_Czy_jest("Wymagane moduły Optimy <KB;KB+;HA;HA+;KP;KH;KH+>") = False Then
                ' _Moduly only seeds the registry when the key is missing. Once the key is stored,
                ' its value decides the modules and later arguments are ignored, so the "KB;HA+"
                ' passed by Generuj_Dokumenty matters only on a first run.
                If _Moduly.Trim <> "" Then
                    JK_Rejestry.Rejestr_Zapisz("Wymagane moduły Optimy <KB;KB+;HA;HA+;KP;KH;KH+>", _Moduly)
                Else
                    JK_Rejestry.Rejestr_Zapisz("Wymagane moduły Optimy <KB;KB+;HA;HA+;KP;KH;KH+>", "")
                End If
            End If

            Try
                ' A blank module list logs in with the operator's own module settings through the
                ' three-argument Login.
                If JK_Rejestry.Rejestr_Odczytaj("Wymagane moduły Optimy <KB;KB+;HA;HA+;KP;KH;KH+>").ToString.Trim <> "" Then

                    ' Tokens are upper-cased but not trimmed one by one, so "KB; HA+" yields "
                    ' HA+". That token matches no Case and is ignored like any unknown code.
                    Dim _Wymagane_Moduly() As String = JK_Rejestry.Rejestr_Odczytaj("Wymagane moduły Optimy <KB;KB+;HA;HA+;KP;KH;KH+>").ToString.Trim.ToUpper.Split(";"c)

                    Dim CzyKP As Boolean = False
                    Dim CzyKH As Boolean = False
                    Dim CzyST As Boolean = False
                    Dim CzyFA As Boolean = False
                    Dim CzyMAG As Boolean = False
                    Dim CzyPK As Boolean = False
                    Dim CzyPK_Plus As Boolean = False
                    Dim CzyANL As Boolean = False
                    Dim CzyCRM As Boolean = False
                    Dim CzyCRM_Plus As Boolean = False
                    Dim CzyKH_Plus As Boolean = False
                    Dim CzyDET As Boolean = False
                    Dim CzyBIU As Boolean = False
                    Dim CzySRW As Boolean = False
                    Dim CzyOBD As Boolean = False
                    Dim CzyKB As Boolean = False
                    Dim CzyKB_Plus As Boolean = False
                    Dim CzyHA_Plus As Boolean = False

                    For Each _Modul As String In _Wymagane_Moduly

                        ' Each token sets one flag; "MAG" and "HA" both set CzyMAG, and a repeated
                        ' token just sets the same flag again. Example: "KB;HA+" sets CzyKB and
                        ' CzyHA_Plus and leaves the other sixteen False.
                        Select Case _Modul
                            Case "KP" : CzyKP = True
                            Case "KH" : CzyKH = True
                            Case "ST" : CzyST = True
                            Case "FA" : CzyFA = True
                            Case "MAG", "HA" : CzyMAG = True
                            Case "PK" : CzyPK = True
                            Case "PK+" : CzyPK_Plus = True
                            Case "ANL" : CzyANL = True
                            Case "CRM" : CzyCRM = True
                            Case "CRM+" : CzyCRM_Plus = True
                            Case "KH+" : CzyKH_Plus = True
                            Case "DET" : CzyDET = True
                            Case "BIU" : CzyBIU = True
                            Case "SRW" : CzySRW = True
                            Case "OBD" : CzyOBD = True
                            Case "KB" : CzyKB = True
                            Case "KB+" : CzyKB_Plus = True
                            Case "HA+" : CzyHA_Plus = True
                        End Select

                    Next

                    ' The flags are positional. Their order here (KP, KH, KH+, ST, FA, MAG, PK,
                    ' PK+, CRM, ANL, DET, BIU, SRW, OBD, KB, KB+, HA+, CRM+) differs from the
                    ' declaration order, so any new module must go in at the position Login
                    ' expects.
                    JK_OPT_Login = JK_OPT_Application.Login(_Login, _Haslo, _Baza, CzyKP _
                                                               , CzyKH _
                                                               , CzyKH_Plus _
                                                               , CzyST _
                                                               , CzyFA _
                                                               , CzyMAG _
                                                               , CzyPK _
                                                               , CzyPK_Plus _
                                                               , CzyCRM _
                                                               , CzyANL _
                                                               , CzyDET _
                                                               , CzyBIU _
                                                               , CzySRW _
                                                               , CzyOBD _
                                                               , CzyKB _
                                                               , CzyKB_Plus _
                                                               , CzyHA_Plus _
                                                               , CzyCRM_Plus)

                Else
                    JK_OPT_Login = JK_OPT_Application.Login(_Login, _Haslo, _Baza)
                End If

            Catch ex As Exception
                ' If the module-specific login throws, the error is shown and login is retried
                ' once with the operator's settings. If that retry also throws, it goes to the
                ' outer Catch and the function returns False.
                If Not IsNothing(ex.InnerException) Then
                    Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd logowania do Optimy - problem z modułami - logowanie wg ustawień operatora! " & vbCrLf & ex.Message & vbCrLf & ex.InnerException.Message)
                Else
                    Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd logowania do Optimy - problem z modułami - logowanie wg ustawień operatora! " & vbCrLf & ex.Message)
                End If
                JK_OPT_Login = JK_OPT_Application.Login(_Login, _Haslo, _Baza)
            End Try
            '----------------------------------- MODUŁY \

            If JK_OPT_Application.HASPErrorDesc.Trim <> "" Then
                ' A non-blank HASPErrorDesc counts as failure even though Login returned, so the
                ' function exits with False.
                Module_Form_Status.Form_Status_Dodaj_Opis("#CHASPError (sprawdź w konfiguracji aplikacji ustawienia wymaganych modułów): " & JK_OPT_Application.HASPErrorDesc.Trim)
                Exit Function
            End If

            JK_CDN_LogowanieAutomatyczne = True

            Module_Form_Status.Form_Status_Dodaj_Opis("#ZLogowanie do Optimy poprawne.")

        Catch ex As Exception
            Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd logowania do Optimy! " & vbCrLf & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Commits every pending change in JK_OPT_Sesja. Errors are not rethrown, so callers learn of a
    ''' failed save only through GenerujDokumenty_BLAD and the status log. The inner exception's
    ''' message is preferred when there is one.
    ''' </summary>
    Public Sub Zapis_Sesji()

        Module_Form_Status.Form_Status_Dodaj_Opis("Zapisuję do bazy...")

        Try
            JK_OPT_Sesja.Save()
            Module_Form_Status.Form_Status_Dodaj_Opis("#ZZapisano do bazy.")
        Catch ex As Exception
            GenerujDokumenty_BLAD = True
            If Not IsNothing(ex.InnerException) Then
                Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd: " & ex.InnerException.Message)
            Else
                Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd: " & ex.Message)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Afterwards JK_OPT_Application is Nothing until the next JK_CDN_LogowanieAutomatyczne creates
    ''' a new one. A call made while it is already Nothing throws on UnlockApp, and
    ''' Generuj_Dokumenty ignores errors from this call.
    ''' </summary>
    Public Sub Wylogowanie()

        Module_Form_Status.Form_Status_Dodaj_Opis("Wylogowanie z Opt!my...")

        JK_OPT_Login = Nothing

        JK_OPT_Application.UnlockApp()
        JK_OPT_Application = Nothing

        Module_Form_Status.Form_Status_Dodaj_Opis("Wylogowano z Opt!my.")

    End Sub

    '--------------------------------------------------------------- LOGOWANIE - STOP

    '--------------------------------------------------------------- OPERACJE NA DOKUMENTACH - START

    Public Sub Dodaj_Pozycje_Faktury()
        ' Writes one item into Faktura for each qualifying row of the Form_Zatowarowanie grid,
        ' after Wyczysc_Fakture has emptied it. It can also tag the document with the split
        ' attribute.
        Module_Form_Status.Form_Status_Dodaj_Opis("Dodaję pozycję FA...")

        ' The prefix is Dok_Numer up to and including the first "/", so "WZ/15" gives "WZ/" and
        ' the registry value must contain the slash. Only the registry side is upper-cased. A
        ' number with no "/" gives an empty prefix.
        If JK_Rejestry.Rejestr_Odczytaj("Typ dokumentu, w którym należy skasować towary proste i pozostawić złożone").ToString.Trim.ToUpper = Mid(Dok_Numer, 1, InStr(Dok_Numer, "/")) Then
            ' Non-compound rows are dropped in Dodaj_Pozycje_Faktury_Z_Wiersza only when this
            ' document already carries the split attribute with value TAK, compared upper-cased.
            ' Quotes in the attribute code are doubled for the SQL literal.
            Dim _Zapytanie_SQL As DataTable = Module_JK_Tabele.Tabela_Select("UPPER(DAt_WartoscTxt) AS DAt_WartoscTxt", "CDN.DokAtrybuty", "(DAt_Kod = '" & Replace(JK_Rejestry.Rejestr_Odczytaj("Atrybut (dokumentu) określający czy dokument został 'rozbity' nakładką <Kod atrybutu>").ToString.ToUpper.Trim, "'", "''") & "') AND (UPPER(DAt_WartoscTxt) = N'TAK') AND (DAt_TrNId = " & Dok_Numer_ID & ")")
            If _Zapytanie_SQL.Rows.Count <> 0 Then
                _Czy_Mozna_Kasowac_NIE_Zlozone = True
            Else
                _Czy_Mozna_Kasowac_NIE_Zlozone = False
            End If
        Else
            _Czy_Mozna_Kasowac_NIE_Zlozone = False
        End If

        Dim Pozycje = Faktura.Elementy

        For Each pom_row As DataGridViewRow In Form_Zatowarowanie.JK_Panel1.DataGridView.Rows
            ' The same compound-only flag is passed to every row, so within one call the filter
            ' applies to all rows alike.
            If Bez_Niedostepnych = False Then
                If pom_row.Cells("Pozycje_Dostepne").Value <> 0 Then Dodaj_Pozycje_Faktury_Z_Wiersza(Pozycje, pom_row, _Czy_Mozna_Kasowac_NIE_Zlozone)
            Else
                Dodaj_Pozycje_Faktury_Z_Wiersza(Pozycje, pom_row, _Czy_Mozna_Kasowac_NIE_Zlozone)
            End If
        Next

        Module_Form_Status.Form_Status_Dodaj_Opis("Dodałem pozycję FA.")

        ' The attribute is added only when the document has no row with it already set to "TAK",
        ' so repeated runs do not add a second one. Its definition is found by the upper-cased
        ' code in CDN.DefAtrybuty.
        If _Czy_Dodawac_Atr_Rozbicia = True Then
            Dim _Zapytanie_SQL As DataTable = Module_JK_Tabele.Tabela_Select("DAt_Kod", "cdn.dokatrybuty", "DAt_Kod='" & Replace(JK_Rejestry.Rejestr_Odczytaj("Atrybut (dokumentu) określający czy dokument został 'rozbity' nakładką <Kod atrybutu>").ToString.ToUpper.Trim, "'", "''") & "' and DAt_TrNId=" & Faktura.ID & " and DAt_WartoscTxt='TAK'")
            If _Zapytanie_SQL.Rows.Count = 0 Then
                Module_Form_Status.Form_Status_Dodaj_Opis("Dodaję atrybut informacyjny o rozbiciu pozycji złożonych...")
                Dim DefAtrybuty As CDNTwrb1.DefAtrybuty
                DefAtrybuty = JK_OPT_Sesja.CreateObject("CDN.DefAtrybuty", Nothing)

                Dim DefAtrybut As CDNTwrb1.DefAtrybut
                DefAtrybut = DefAtrybuty("DeA_Kod='" & Replace(JK_Rejestry.Rejestr_Odczytaj("Atrybut (dokumentu) określający czy dokument został 'rozbity' nakładką <Kod atrybutu>").ToString.ToUpper.Trim, "'", "''") & "'")

                Dim DokAtrybut As CDNTwrb1.DokAtrybut
                ' The new attribute is created through Faktura's collection in the open session
                ' and is written with the later Zapis_Sesji.
                DokAtrybut = Faktura.Atrybuty.AddNew()
                DokAtrybut.DeAID = DefAtrybut.ID
                DokAtrybut.Wartosc = "TAK"
                Module_Form_Status.Form_Status_Dodaj_Opis("Dodałem atrybut informacyjny o rozbiciu pozycji złożonych.")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Appends one item built from a grid row. Goods ID, quantity, discount and price are converted
    ''' from the cells, then the two item attributes are set when their cells are non-blank.
    ''' </summary>
    Public Sub Dodaj_Pozycje_Faktury_Z_Wiersza(Pozycje As CDNBase.ICollection, pom_row As DataGridViewRow, _Czy_Mozna_Kasowac_NIE_Zlozone As Boolean)

        ' In compound-only mode, rows with Pozycje_Zlozony = 0 add nothing. And evaluates both
        ' sides, so the cell is read even when the flag is False.
        If (_Czy_Mozna_Kasowac_NIE_Zlozone = True) And (pom_row.Cells("Pozycje_Zlozony").Value = 0) Then Exit Sub

        Module_Form_Status.Form_Status_Dodaj_Opis("Dodaję pozycję FA - " & pom_row.Cells("Pozycje_Nazwa").Value)

        Dim _Pozycja As CDNHlmn.IElementHaMag = Pozycje.AddNew(Nothing)
        ' CInt, CDbl and CDec throw on empty or non-numeric cells. That exception propagates to
        ' the Catch in Generuj_Dokumenty, so the session is then not saved.
        _Pozycja.TowarID = CInt(pom_row.Cells("Pozycje_ID").Value)
        _Pozycja.Ilosc = CDbl(pom_row.Cells("Pozycje_Ilosc").Value)
        _Pozycja.Rabat = CDbl(pom_row.Cells("Pozycje_Rabat").Value)
        _Pozycja.CenaT = CDec(pom_row.Cells("Pozycje_Cena").Value)

        ' The existing attribute with this definition ID is updated in place. Any exception from
        ' the filtered lookup or the assignment falls through to adding a new attribute with
        ' Atrybut_IndeksZlozonego_id.
        If pom_row.Cells("Pozycje_IndeksZlozonego").Value.ToString.Trim <> "" Then
            Try
                Dim _Element_Atrybut As CDNHlmn.ElementAtrybutClass = _Pozycja.Atrybuty(" TrA_DeAId = " & Atrybut_IndeksZlozonego_id & " ")
                _Element_Atrybut.Wartosc = CStr(pom_row.Cells("Pozycje_IndeksZlozonego").Value)
                Module_Form_Status.Form_Status_Dodaj_Opis("Dodaję atrybut pozycji : " & Atrybut_IndeksZlozonego_kod & " = " & pom_row.Cells("Pozycje_IndeksZlozonego").Value)
            Catch ex As Exception
                Dim _Element_Atrybut As CDNHlmn.ElementAtrybutClass = _Pozycja.Atrybuty.AddNew()
                _Element_Atrybut.DeAId = Atrybut_IndeksZlozonego_id
                _Element_Atrybut.Wartosc = CStr(pom_row.Cells("Pozycje_IndeksZlozonego").Value)
                Module_Form_Status.Form_Status_Dodaj_Opis("Dodaję atrybut pozycji : " & Atrybut_IndeksZlozonego_kod & " = " & pom_row.Cells("Pozycje_IndeksZlozonego").Value)
            End Try
        End If

        ' Same update-or-add pattern, here for the replacement attribute keyed by
        ' Atrybut_Zamiennik_ZA_id. The cell must hold a value, because a Nothing value throws on
        ' ToString.
        If pom_row.Cells("Pozycje_Zamiennik_Za").Value.ToString.Trim <> "" Then
            Try
                Dim _Element_Atrybut As CDNHlmn.ElementAtrybutClass = _Pozycja.Atrybuty(" TrA_DeAId = " & Atrybut_Zamiennik_ZA_id & " ")
                _Element_Atrybut.Wartosc = CStr(pom_row.Cells("Pozycje_Zamiennik_Za").Value)
                Module_Form_Status.Form_Status_Dodaj_Opis("Dodaję atrybut pozycji : " & Atrybut_Zamiennik_ZA_kod & " = " & pom_row.Cells("Pozycje_Zamiennik_Za").Value)
            Catch ex As Exception
                Dim _Element_Atrybut As CDNHlmn.ElementAtrybutClass = _Pozycja.Atrybuty.AddNew()
                _Element_Atrybut.DeAId = Atrybut_Zamiennik_ZA_id
                _Element_Atrybut.Wartosc = CStr(pom_row.Cells("Pozycje_Zamiennik_Za").Value)
                Module_Form_Status.Form_Status_Dodaj_Opis("Dodaję atrybut pozycji : " & Atrybut_Zamiennik_ZA_kod & " = " & pom_row.Cells("Pozycje_Zamiennik_Za").Value)
            End Try
        End If

        Module_Form_Status.Form_Status_Dodaj_Opis("Dodano pozycje FA - " & pom_row.Cells("Pozycje_Nazwa").Value)

    End Sub

    ''' <summary>
    ''' Removes each existing item from Faktura so the grid rows become the document's full item
    ''' list. It must run before Dodaj_Pozycje_Faktury.
    ''' </summary>
    Public Sub Wyczysc_Fakture()
        Module_Form_Status.Form_Status_Dodaj_Opis("Kasuję pozycję...")
        Dim Pozycje = Faktura.Elementy
        For Each Pozycja As CDNHlmn.IElementHaMag In Pozycje
            Module_Form_Status.Form_Status_Dodaj_Opis("Kasuję pozycję - " + Pozycja.TowarNazwa)
            Pozycje.Delete(Pozycja)
        Next
        Module_Form_Status.Form_Status_Dodaj_Opis("Skasowano pozycje.")
    End Sub

    Public Sub Wyjmij_RO_z_Bufora()
        Exit Sub
    End Sub

    Public Sub Przeksztalc_RO_do_WZ()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Creates a new buffered FS document (type 302, kind 302004) for the same contractor and
    ''' source warehouse as Faktura. It copies only items whose goods have Produkt = 1, saves, then
    ''' links the new document to Faktura in CDN.TraNagRelacje.
    ''' </summary>
    Private Sub Generuj_FS_do_WZ()

        Dim Faktura_FS_do_WZ As CDNHlmn.DokumentyHaMag
        Faktura_FS_do_WZ = JK_OPT_Sesja.CreateObject("CDN.DokumentyHaMag", Nothing)

        Dim Fa_Fs As CDNHlmn.IDokumentHaMag
        Fa_Fs = Faktura_FS_do_WZ.AddNew()
        Fa_Fs.Rodzaj = 302004 'FS 302 - fakutra o charakterze fiskalnym
        Fa_Fs.TypDokumentu = 302
        '-----------------------------------DLA OPERATORÓW CO MAJĄ BLOKADĘ NA PieniądzeDokumentu - zerują sprzedaż!!!!
        'z tą 302004 to operator widzi w bazie dokument ale nie widzi jego wartości w pieniądzeDokumentu
        Fa_Fs.Bufor = 1
        '-----------------------------------DLA OPERATORÓW CO MAJĄ BLOKADĘ NA PieniądzeDokumentu - zerują sprzedaż!!!! 
        Fa_Fs.DataWys = Now
        Fa_Fs.Podmiot = Faktura.Podmiot
        Fa_Fs.MagazynZrodlowy = Faktura.MagazynZrodlowy

        Dim Pozycje_FS_do_WZ = Fa_Fs.Elementy
        ' Only goods ID, quantity and CenaT are copied; discounts and item attributes of the
        ' source items are not carried over. The casts require each element to be an
        ' ElementHaMagClass whose Towar is a TowarClass.
        For Each Pozycja As CDNHlmn.IElementHaMag In Faktura.Elementy
            If CType(CType(Pozycja, CDNHlmn.ElementHaMagClass).Towar, CDNTwrb1.TowarClass).Produkt = 1 Then

                Dim Pozycja_FS_do_WZ_row As CDNHlmn.IElementHaMag = Pozycje_FS_do_WZ.AddNew()
                Pozycja_FS_do_WZ_row.TowarID = Pozycja.TowarID
                Pozycja_FS_do_WZ_row.Ilosc = Pozycja.Ilosc
                Pozycja_FS_do_WZ_row.CenaT = Pozycja.CenaT

                Module_Form_Status.Form_Status_Dodaj_Opis("Dodano pozycje FS - " & Pozycja_FS_do_WZ_row.TowarKod)

            End If
        Next

        Module_Form_Status.Form_Status_Dodaj_Opis("Zapisuję dokument FS do bazy...")

        ' This Save commits the whole session and is not wrapped in a Try. A failure goes to the
        ' Catch in Generuj_Dokumenty, and no relation rows are written.
        JK_OPT_Sesja.Save()

        ' The relation values are built after Save, so Fa_Fs.ID is read once the document is
        ' stored. Each link is written in both directions: FS 55 and document 40 give
        ' "302,55,306,40,0" and "306,40,302,55,0". The type 306 is fixed.
        Dim naglRelWartosci As String = "302," & Fa_Fs.ID & ",306," & Faktura.ID & ",0"
        Dim naglRelWartosci2 As String = "306," & Faktura.ID & ",302," & Fa_Fs.ID & ",0"

        Module_JK_Tabele.Tabela_Insert(" CDN.TraNagRelacje", "TrR_TrNTyp, TrR_TrNId, TrR_FaTyp, TrR_FaId, TrR_Flaga", naglRelWartosci, "TrR_TrRId", "TrR_TrRId")
        Module_JK_Tabele.Tabela_Insert(" CDN.TraNagRelacje", "TrR_TrNTyp, TrR_TrNId, TrR_FaTyp, TrR_FaId, TrR_Flaga", naglRelWartosci2, "TrR_TrRId", "TrR_TrRId")

        Module_Form_Status.Form_Status_Dodaj_Opis("Zapisuję dokumenty FS do bazy.")

    End Sub

    Public Sub Generuj_Dokumenty(Dokument As String)

        Atrybut_Zamiennik_ZA_kod = __Atrybut_Zamiennik_ZA
        Atrybut_IndeksZlozonego_kod = __Atrybut_IndeksZlozonego

        ' Both attribute definitions must exist before any login. If either code is missing from
        ' CDN.DefAtrybuty, only a warning is shown and nothing is changed. These two queries sit
        ' outside any Try, so their errors reach the caller.
        Dim _Zapytanie_SQL As DataTable = Module_JK_Tabele.Tabela_Select("*", "CDN.DefAtrybuty", "DeA_Kod='" & Replace(Atrybut_Zamiennik_ZA_kod, "'", "''") & "'")
        Dim _Zapytanie_SQL_2 As DataTable = Module_JK_Tabele.Tabela_Select("*", "CDN.DefAtrybuty", "DeA_Kod='" & Replace(Atrybut_IndeksZlozonego_kod, "'", "''") & "'")

        If _Zapytanie_SQL.Rows.Count > 0 And _Zapytanie_SQL_2.Rows.Count > 0 Then

            ' The first matching definition row supplies each ID that
            ' Dodaj_Pozycje_Faktury_Z_Wiersza uses.
            Atrybut_Zamiennik_ZA_id = CInt(_Zapytanie_SQL.Rows(0).Item("DeA_DeAId"))
            Atrybut_IndeksZlozonego_id = CInt(_Zapytanie_SQL_2.Rows(0).Item("DeA_DeAId"))

            Try

                If JK_CDN_LogowanieAutomatyczne("KB;HA+", Nothing) = True Then

                    Module_Form_Status.Form_Status_Dodaj_Opis("Otwieram sesję...")

                    JK_OPT_Sesja = JK_OPT_Login.CreateSession

                    Faktury = JK_OPT_Sesja.CreateObject("CDN.DokumentyHaMag", Nothing)
                    ' The indexer filters, e.g. Trn_TrnID=40, select an existing record. Single
                    ' quotes in the contractor code and warehouse symbol are doubled, so A'B
                    ' becomes 'A''B'.
                    Faktura = Faktury("Trn_TrnID=" & Dok_Numer_ID)
                    Kontrahenci = JK_OPT_Sesja.CreateObject("CDN.Kontrahenci", Nothing)

                    Kontrahent = Kontrahenci("Knt_Kod='" & Replace(Dok_Kontrahent, "'", "''") & "'")
                    FormyPlatnosci = JK_OPT_Sesja.CreateObject("CDN.FormyPlatnosci", Nothing)
                    Magazyny = JK_OPT_Sesja.CreateObject("CDN.Magazyny", Nothing)

                    ' Source and target warehouse are resolved from the same Dok_Magazyn symbol,
                    ' so both fields hold that warehouse.
                    Magazyn_Zrodlowy = Magazyny("Mag_Symbol='" & Replace(Dok_Magazyn, "'", "''") & "'")
                    Magazyn_Docelowy = Magazyny("Mag_Symbol='" & Replace(Dok_Magazyn, "'", "''") & "'")

                    Module_Form_Status.Form_Status_Dodaj_Opis("Otworzyłem sesję.")

                    ' A document whose prefix matches the FS-conversion type and that already has
                    ' the split attribute gets a linked FS document and keeps its own items.
                    ' Without the attribute, the user chooses between the standard rewrite and
                    ' leaving the document unchanged.
                    If JK_Rejestry.Rejestr_Odczytaj("Typ dokumentu, który należy przekształcić do FS").ToString.Trim.ToUpper = Mid(Dok_Numer, 1, InStr(Dok_Numer, "/")) Then
                        Dim _Zapytanie_SQL_3 As DataTable = Module_JK_Tabele.Tabela_Select("UPPER(DAt_WartoscTxt) AS DAt_WartoscTxt", "CDN.DokAtrybuty", "(DAt_Kod = '" & Replace(JK_Rejestry.Rejestr_Odczytaj("Atrybut (dokumentu) określający czy dokument został 'rozbity' nakładką <Kod atrybutu>").ToString.ToUpper.Trim, "'", "''") & "') AND (UPPER(DAt_WartoscTxt) = N'TAK') AND (DAt_TrNId = " & Dok_Numer_ID & ")")
                        If _Zapytanie_SQL_3.Rows.Count <> 0 Then

                            Generuj_FS_do_WZ()

                        Else

                            ' Button1 runs the same clear, add and save sequence as the other
                            ' branch. Any other answer leaves the document as it is and the
                            ' session unsaved.
                            If JK_Komunikat(JK_Funkcje_Graficzne._Tlo.Zolte, JK_Funkcje_Graficzne._Ikona.Pytajnik, "Uwaga", "Jest to dokument WZ ale nie ma odpowiedniego atrybutu|informującego o rozbiciu pozycji złożonych nakładką.||Czy mam zastosować standardową procedurę zapisu?", "Tak, zapis styandardowy", JK_Funkcje_Graficzne._Button_Ikona.OK_16x16, "Pozostaw dokument bez zmian", JK_Funkcje_Graficzne._Button_Ikona.Wszystko_OK_16x16, True) = Module_Komunikat.JK_Komunikat_DialogResult_Enum.Button1 Then

                                Wyczysc_Fakture()

                                Dodaj_Pozycje_Faktury()
                                If Generuj_WZ_pomocniczy = True Then
                                    Wyjmij_RO_z_Bufora()
                                    Przeksztalc_RO_do_WZ()
                                End If

                                Try
                                    ' Zapis_Sesji catches its own Save errors, so this empty Catch
                                    ' only covers exceptions from its status logging.
                                    Zapis_Sesji()
                                Catch ex As Exception
                                End Try
                            Else
                                'Zostawiamy wszystko bez zmian.
                            End If

                        End If
                    Else

                        ' Document types that do not match the FS-conversion type always get the
                        ' standard rewrite: clear items, add grid rows, save.
                        Wyczysc_Fakture()

                        Dodaj_Pozycje_Faktury()
                        If Generuj_WZ_pomocniczy = True Then
                            Wyjmij_RO_z_Bufora()
                            Przeksztalc_RO_do_WZ()
                        End If

                        Try
                            Zapis_Sesji()
                        Catch ex As Exception
                        End Try

                    End If
                Else

                    Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd: Logowania do Optimy")

                End If

            Catch ex As Exception
                ' Any exception from the session work, such as a failed cell conversion or FS
                ' save, marks the run as failed. The inner exception's message is shown when there
                ' is one.
                GenerujDokumenty_BLAD = True
                If Not IsNothing(ex.InnerException) Then
                    Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd: " & ex.InnerException.Message)
                Else
                    Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd: " & ex.Message)
                End If
            End Try

            Try
                ' Logout runs whether or not login or the work succeeded, and its own errors are
                ' ignored.
                Wylogowanie()
            Catch ex As Exception
            End Try

        Else

            Module_Form_Status.Form_Status_Dodaj_Opis("!!! UWAGA !!! Brak definicji atrybutu : " & Atrybut_Zamiennik_ZA_kod & " lub atrybutu : " & Atrybut_IndeksZlozonego_kod)

        End If

    End Sub

    '--------------------------------------------------------------- OPERACJE NA DOKUMENTACH - STOP

End Module
