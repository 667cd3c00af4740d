''' <summary>
''' Makes sure the database holds a set of SQL functions. Four library calls each get an empty
''' string. Then a query on sys.objects decides whether the inline table function
''' JK_Dostepne_not_MAG must be created, so repeated runs leave an existing definition untouched.
''' </summary>
Module Module_Funkcje_SQL
    Sub Funkcje_SQL()

        '--- BAZA CENTRALNA 
        JK_Bibliotekax_4.Module_JK_Tabele.Dodaj_Funkcje_SQL_JK_DostepneMag("")
        JK_Bibliotekax_4.Module_JK_Tabele.Dodaj_Funkcje_SQL_JK_DostepneMagTwr("")
        JK_Bibliotekax_4.Module_JK_Tabele.Dodaj_Funkcje_SQL_JK_DostepneTwr("")

        JK_Bibliotekax_4.Module_JK_Tabele.Dodaj_Funkcje_SQL_JK_DostepneNotMagTwr("")
        Dim Polecenie As String = ""
        ' The type list covers scalar, inline, table-valued and CLR function kinds, so any
        ' function object with this name counts as existing.
        Dim DT As DataTable = JK_Bibliotekax_4.Module_JK_Tabele.Tabela_Select("*", "sys.objects", "object_id = OBJECT_ID(N'[dbo].[JK_Dostepne_not_MAG]') AND type in (N'FN', N'IF', N'TF', N'FS', N'FT')", "", False, 0)
        If DT.Rows.Count = 0 Then
            Polecenie = "CREATE FUNCTION [dbo].[JK_Dostepne_not_MAG](@Data varchar(50), @MAG_ID int) " + vbCrLf
            Polecenie += "RETURNS TABLE " + vbCrLf
            Polecenie += "AS" + vbCrLf
            Polecenie += "RETURN " + vbCrLf
            Polecenie += "(" + vbCrLf
            ' Dostepne is quantity minus reservations: 10 on hand with 3 reserved gives 7.
            Polecenie += "SELECT  CDN.Towary.Twr_TwrId as TwrId, Magazyny.Mag_MagId as MagId, CDN.Towary.Twr_Kod as TwrKod, CDN.TwrIlosci.TwI_Ilosc - CDN.TwrIlosci.TwI_Rezerwacje AS Dostepne, CDN.TwrIlosci.TwI_Ilosc as TwI_Ilosc, CDN.TwrIlosci.TwI_Braki as TwI_Braki, CDN.TwrIlosci.TwI_Rezerwacje as TwI_Rezerwacje, CDN.TwrIlosci.TwI_Zamowienia as TwI_Zamowienia, Magazyny.Mag_Symbol as Mag_Symbol" + vbCrLf
            ' OSTSTANY finds the latest TwI_Data not after @Data for each item and warehouse.
            ' Joining back on all three keys keeps only that snapshot row. Style 102 expects @Data
            ' as yyyy.mm.dd text.
            Polecenie += "FROM         CDN.TwrIlosci INNER JOIN (SELECT TwrIlosci_1.TwI_TwrId AS IDTOWARU, TwrIlosci_1.TwI_MagId AS MAGID, MAX(TwrIlosci_1.TwI_Data) AS OSTDATA FROM CDN.TwrIlosci AS TwrIlosci_1 INNER JOIN CDN.Magazyny AS Magazyny_1 ON Magazyny_1.Mag_MagId = TwrIlosci_1.TwI_MagId WHERE (TwrIlosci_1.TwI_Data <= CONVERT(DATETIME, @Data, 102)) GROUP BY TwrIlosci_1.TwI_TwrId, TwrIlosci_1.TwI_MagId) AS OSTSTANY ON OSTSTANY.IDTOWARU = CDN.TwrIlosci.TwI_TwrId AND OSTSTANY.OSTDATA = CDN.TwrIlosci.TwI_Data AND OSTSTANY.MAGID = CDN.TwrIlosci.TwI_MagId INNER JOIN CDN.Magazyny AS Magazyny ON Magazyny.Mag_MagId = CDN.TwrIlosci.TwI_MagId INNER JOIN CDN.Towary ON CDN.TwrIlosci.TwI_TwrId = CDN.Towary.Twr_TwrId" + vbCrLf
            ' Drops the warehouse passed as @MAG_ID, leaving stock from other warehouses.
            Polecenie += "WHERE Mag_MagId<>@MAG_ID" + vbCrLf
            Polecenie += ")" + vbCrLf
            JK_Bibliotekax_4.Module_JK_Tabele.Tabela_WykonajPolecenie(Polecenie, False, 0)
        End If

    End Sub
End Module
