-- Demo data of the stand-in company database (CDN_DEMO).
INSERT INTO cdn.Magazyny (Mag_MagId, Mag_Symbol, Mag_Nazwa) VALUES (1, 'SC_GLOWNY', 'Magazyn główny'), (2, 'KRAKOW', 'Magazyn Kraków'), (3, 'SC_POZNAN', 'Magazyn Poznań');
INSERT INTO cdn.Kontrahenci (Knt_KntId, Knt_Kod, Knt_Nazwa1, Knt_Miasto) VALUES (1, 'NOWAK', 'Jan Nowak', 'Kraków'), (2, 'KOWALSKI', 'Anna Kowalska', 'Warszawa');
INSERT INTO cdn.Towary (Twr_TwrId, Twr_Kod, Twr_Nazwa, Twr_EAN, Twr_Produkt) VALUES
  (1, 'FA-001', 'Farba biała 1L', '5900000000011', 0), (2, 'FA-002', 'Farba biała 1L ECO', '5900000000028', 0),
  (3, 'FA-003', 'Farba biała 1L PREMIUM', '5900000000035', 0), (4, 'ZE-001', 'Zestaw malarski', '5900000000042', 1),
  (5, 'PE-001', 'Pędzel 50 mm', '5900000000059', 0), (6, 'WA-001', 'Wałek 25 cm', '5900000000066', 0), (7, 'TA-001', 'Taśma malarska', '5900000000073', 0);
INSERT INTO cdn.TwrIlosci (TwI_TwrId, TwI_MagId, TwI_Data, TwI_Ilosc, TwI_Rezerwacje) VALUES
  (1, 1, '2026-11-01', 10, 2), (1, 1, '2026-12-10', 4, 0), (1, 2, '2026-11-15', 20, 5), (1, 3, '2026-11-20', 0, 0),
  (2, 1, '2026-11-01', 6, 1), (2, 2, '2026-11-01', 3, 0), (3, 1, '2026-11-01', 0, 0),
  (4, 1, '2026-11-01', 3, 0), (5, 1, '2026-11-01', 5, 0), (5, 2, '2026-11-01', 7, 0),
  (6, 1, '2026-11-01', 1, 0), (6, 2, '2026-11-01', 9, 0), (7, 1, '2026-11-01', 50, 0), (7, 2, '2026-11-01', 12, 2);
INSERT INTO cdn.TwrZamienniki (TwZ_TwrId, TwZ_ZamId) VALUES (1, 2), (1, 3);
INSERT INTO cdn.ProdReceptury (PdR_PdRId, PdR_TwrId, PdR_Kod, PdR_Nazwa, PdR_Ilosc) VALUES (1, 4, 'NOWAK', 'Zestaw dla Jana Nowaka', 1), (2, 4, 'WSZYSCY', 'Zestaw standardowy', 2);
INSERT INTO cdn.ProdSkladniki (PdS_PdRId, PdS_TwrId, PdS_MagId, PdS_Ilosc) VALUES (1, 1, 1, 2), (1, 5, 1, 1), (1, 6, 2, 1), (2, 1, 1, 2), (2, 5, 1, 2), (2, 7, 1, 1);
INSERT INTO cdn.Rabaty (Rab_TwrId, Rab_PodmiotId, Rab_Cena) VALUES (1, 1, 9.5);
INSERT INTO cdn.DefAtrybuty (DeA_DeAId, DeA_Kod, DeA_Nazwa) VALUES (1, 'ZAMMIENNIK_ZA', 'Zamiennik za indeks'), (2, 'INDEKS_ZLOZONY', 'Indeks towaru złożonego'), (3, 'DOK_ROZBITY', 'Dokument rozbity nakładką');
INSERT INTO cdn.TraNag (TrN_TrNId, TrN_NumerPelny, TrN_Rodzaj, TrN_TypDokumentu, TrN_Bufor, TrN_DataWys, TrN_DataOpe, TrN_PodID, TrN_PodNazwa1, TrN_PodMiasto, TrN_MagZrdId, TrN_RazemNettoWal, TrN_RazemBruttoWal) VALUES
  (1, 'RO/1/2026', 308000, 308, 1, '2026-12-01', '2026-12-01', 1, 'Jan Nowak', 'Kraków', 1, 162, 199.26),
  (2, 'FS/1/2026', 302000, 302, 1, '2026-12-02', '2026-12-02', 2, 'Anna Kowalska', 'Warszawa', 1, 82, 100.86),
  (3, 'WZ/1/2026', 306000, 306, 1, '2026-12-03', '2026-12-03', 1, 'Jan Nowak', 'Kraków', 1, 74, 91.02),
  (4, 'ZD/1/2026', 309000, 309, 1, '2026-12-04', '2026-12-04', 2, 'Anna Kowalska', 'Warszawa', 2, 30, 36.90),
  (5, 'FS/2/2026', 302000, 302, 0, '2026-11-20', '2026-11-20', 1, 'Jan Nowak', 'Kraków', 1, 12, 14.76),
  (6, 'WZ/2/2026', 306000, 306, 1, '2026-12-05', '2026-12-05', 2, 'Anna Kowalska', 'Warszawa', 1, 24, 29.52),
  (7, 'RO/2/2026', 308000, 308, 1, '2026-12-06', '2026-12-06', 2, 'Anna Kowalska', 'Warszawa', 1, 200, 246);
INSERT INTO cdn.TraElem (TrE_TrEId, TrE_TrNId, TrE_Lp, TrE_TwrId, TrE_Ilosc, TrE_Cena, TrE_Rabat) VALUES
  (1, 1, 1, 1, 5, 12, 0), (2, 1, 2, 4, 2, 50, 10), (3, 1, 3, 5, 3, 4, 0),
  (4, 2, 1, 1, 1, 12, 0), (5, 2, 2, 6, 2, 10, 0),
  (6, 3, 1, 4, 1, 50, 0), (7, 3, 2, 1, 2, 12, 0),
  (8, 4, 1, 7, 10, 3, 0), (9, 5, 1, 1, 1, 12, 0), (10, 6, 1, 1, 2, 12, 0), (11, 2, 3, 4, 1, 50, 0), (12, 7, 1, 4, 4, 50, 0);
INSERT INTO cdn.TraElemAtr (TrA_TrEId, TrA_DeAId, TrA_Wartosc) VALUES (7, 2, 'ZE-001');
INSERT INTO cdn.DokAtrybuty (DAt_TrNId, DAt_DeAId, DAt_Kod, DAt_WartoscTxt) VALUES (3, 3, 'DOK_ROZBITY', 'TAK');
-- Identities continue after the ids given above.
DO $$ DECLARE r record; BEGIN
  FOR r IN SELECT table_schema, table_name, column_name FROM information_schema.columns WHERE table_schema = 'cdn' AND is_identity = 'YES' LOOP
    EXECUTE format('SELECT setval(pg_get_serial_sequence(%L, %L), coalesce((SELECT max(%I) FROM %I.%I), 0) + 1, false)',
                   r.table_schema || '.' || r.table_name, r.column_name, r.column_name, r.table_schema, r.table_name);
  END LOOP; END $$;
