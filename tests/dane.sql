-- Test data: orders 1, 2 and 4 in the last days, 3 long ago. Goods 10 has a default recipe of 11
-- (enough stock) and 12 (short); goods 13 one of 11 only.
INSERT INTO cdn.Magazyny VALUES (1, 'MAG');
INSERT INTO cdn.Kontrahenci VALUES (1, 'KLIENT1');
INSERT INTO cdn.Towary (Twr_TwrId, Twr_Kod, Twr_Nazwa, Twr_EAN, Twr_NumerKat, Twr_Typ, Twr_Produkt) VALUES
 (10, 'WYROB', 'Wyrób z recepturą', '5900000000010', 'KAT-10', 1, 1),
 (11, 'SKL_A', 'Składnik A', '5900000000011', 'KAT-11', 1, 0),
 (12, 'SKL_B', 'Składnik B', '5900000000012', 'KAT-12', 1, 0),
 (13, 'ZESTAW', 'Zestaw', '5900000000013', 'KAT-13', 1, 1);
INSERT INTO cdn.TwrCeny (TwC_TwrID, TwC_TwCNumer, TwC_Wartosc) VALUES (10, 1, 100), (11, 1, 10), (12, 1, 20), (13, 1, 50);
INSERT INTO cdn.ProdReceptury (PdR_PdRId, PdR_TwrId, PdR_Domyslna) VALUES (100, 10, 1), (101, 13, 1);
INSERT INTO cdn.ProdSkladniki VALUES (1000, 100, 11, 1, 2, 'szt'), (1001, 100, 12, 1, 3, 'szt'), (1002, 101, 11, 1, 1, 'szt');
INSERT INTO cdn.TwrZasoby (TwZ_TwrId, TwZ_MagId, TwZ_Ilosc) VALUES (11, 1, 100), (12, 1, 1), (10, 1, 0);
INSERT INTO cdn.TraNag (TrN_TrNID, TrN_TypDokumentu, TrN_Rodzaj, TrN_Bufor, TrN_NumerPelny, TrN_NumerString, TrN_NumerNr, TrN_NumerObcy, TrN_DataDok, TrN_PodID, TrN_PodNazwa1, TrN_MagZrdId, TrN_RazemBrutto) VALUES
 (1, 308, 308000, 0, 'RO/1/2026', 'RO', 1, 'numer zamówienia: 501', localtimestamp - interval '1 day', 1, 'Klient Pierwszy', 1, 200),
 (2, 308, 308000, 0, 'RO/2/2026', 'RO', 2, '502', localtimestamp - interval '2 day', 1, 'Klient Pierwszy', 1, 10),
 (3, 308, 308000, 0, 'RO/3/2026', 'RO', 3, '503', localtimestamp - interval '100 day', 1, 'Klient Pierwszy', 1, 10),
 (4, 308, 308000, 0, 'RO/4/2026', 'RO', 4, '504', localtimestamp - interval '3 day', 1, 'Klient Pierwszy', 1, 50);
INSERT INTO cdn.TraElem VALUES
 (11, 1, 10, 1, 'WYROB', 'Wyrób z recepturą', '5900000000010', 'KAT-10', localtimestamp - interval '1 day', 2, 2, 'szt', 200),
 (21, 2, 11, 1, 'SKL_A', 'Składnik A', '5900000000011', 'KAT-11', localtimestamp - interval '2 day', 1, 1, 'szt', 10),
 (31, 3, 11, 1, 'SKL_A', 'Składnik A', '5900000000011', 'KAT-11', localtimestamp - interval '100 day', 1, 1, 'szt', 10),
 (41, 4, 13, 1, 'ZESTAW', 'Zestaw', '5900000000013', 'KAT-13', localtimestamp - interval '3 day', 1, 1, 'szt', 50);
INSERT INTO cdn.DefAtrybuty VALUES (1, 'KOLOR', 'Kolor', 1, 1), (2, 'UWAGI_DOK', 'Uwagi dokumentu', 4, 1), (3, 'MATERIAL', 'Materiał', 1, 1);
INSERT INTO cdn.DokAtrybuty VALUES (1, 1, 2, 'UWAGI_DOK', 'pilne');
INSERT INTO cdn.TraElemAtr VALUES (1, 11, 1, 'KOLOR', 'czerwony');
INSERT INTO cdn.TwrAtrybuty (TwA_TwrId, TwA_DeAId, TwA_WartoscTxt) VALUES (10, 3, 'bawełna'), (11, 3, 'stal');
