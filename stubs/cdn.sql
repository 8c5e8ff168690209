-- Stand-in for the Optima company database (SQL Server, schema CDN): the CDN tables that
-- JK_OPT2EPP reads, with only the columns it selects, joins or filters on, the program's own
-- table JK_OPT2EPP, getdate() for its INSERT, and a small set of sample rows. Documents are
-- dated in days 1-10 of the month the file is loaded in (one on the 20th, outside the demo).
DROP SCHEMA IF EXISTS cdn CASCADE;
DROP TABLE IF EXISTS JK_OPT2EPP;
CREATE SCHEMA cdn;

CREATE TABLE cdn.Magazyny (Mag_MagId int PRIMARY KEY, Mag_Symbol varchar(20) NOT NULL, Mag_Nazwa varchar(50) NOT NULL,
  Mag_Rejestr varchar(20) NOT NULL, Mag_NieAktywny smallint NOT NULL DEFAULT 0);
CREATE TABLE cdn.FormyPlatnosci (FPl_FPlId int PRIMARY KEY, FPl_Nazwa varchar(40) NOT NULL);
CREATE TABLE cdn.Kontrahenci (Knt_KntId int PRIMARY KEY, Knt_Kod varchar(40) NOT NULL);
CREATE TABLE cdn.Firma (Fir_Numer int PRIMARY KEY, Fir_Wartosc varchar(255) NOT NULL);
CREATE TABLE cdn.TraNag (
  TrN_TrNID int PRIMARY KEY, TrN_TypDokumentu int NOT NULL, TrN_Korekta int NOT NULL DEFAULT 0, TrN_ZwrId int,
  TrN_NumerPelny varchar(60) NOT NULL, TrN_NumerObcy varchar(60) NOT NULL DEFAULT '', TrN_Bufor smallint NOT NULL DEFAULT 0,
  TrN_Export int NOT NULL DEFAULT 0, TrN_MagZrdId int NOT NULL REFERENCES cdn.Magazyny, TrN_FPlId int NOT NULL REFERENCES cdn.FormyPlatnosci,
  TrN_DataDok date NOT NULL, TrN_DataWys date NOT NULL, TrN_DataOpe date NOT NULL, TrN_DataKur date NOT NULL, TrN_Termin date,
  TrN_PodID int NOT NULL, TrN_PodNazwa1 varchar(255) NOT NULL DEFAULT '', TrN_PodNazwa2 varchar(255) NOT NULL DEFAULT '',
  TrN_PodNazwa3 varchar(255) NOT NULL DEFAULT '', TrN_PodKraj varchar(40) NOT NULL DEFAULT 'Polska',
  TrN_PodWojewodztwo varchar(40) NOT NULL DEFAULT '', TrN_PodPowiat varchar(40) NOT NULL DEFAULT '', TrN_PodGmina varchar(40) NOT NULL DEFAULT '',
  TrN_PodUlica varchar(40) NOT NULL DEFAULT '', TrN_PodNrDomu varchar(10) NOT NULL DEFAULT '', TrN_PodNrLokalu varchar(10) NOT NULL DEFAULT '',
  TrN_PodMiasto varchar(40) NOT NULL DEFAULT '', TrN_PodKodPocztowy varchar(10) NOT NULL DEFAULT '', TrN_PodPoczta varchar(40) NOT NULL DEFAULT '',
  TrN_PodAdres2 varchar(40) NOT NULL DEFAULT '', TrN_PodNipKraj varchar(2) NOT NULL DEFAULT '', TrN_PodNipE varchar(20) NOT NULL DEFAULT '',
  TrN_RazemNetto numeric(15,2) NOT NULL, TrN_RazemVAT numeric(15,2) NOT NULL, TrN_RazemBrutto numeric(15,2) NOT NULL,
  TrN_RazemNettoWal numeric(15,2) NOT NULL, TrN_RazemVATWal numeric(15,2) NOT NULL, TrN_RazemBruttoWal numeric(15,2) NOT NULL,
  TrN_Waluta varchar(3) NOT NULL DEFAULT '', TrN_KursL numeric(15,4) NOT NULL DEFAULT 1, TrN_KursM int NOT NULL DEFAULT 1,
  TrN_TypNB smallint NOT NULL DEFAULT 1);
CREATE TABLE cdn.TraElem (TrE_TrEID serial PRIMARY KEY, TrE_TrNId int NOT NULL REFERENCES cdn.TraNag, TrE_Stawka numeric(5,2) NOT NULL,
  TrE_WartoscNetto numeric(15,2) NOT NULL, TrE_WartoscBrutto numeric(15,2) NOT NULL);
CREATE TABLE cdn.VatNag (VaN_VaNID serial PRIMARY KEY, VaN_TrnID int NOT NULL REFERENCES cdn.TraNag);

-- The program's export record; Form1.Sprawdz_Tabele defines it in T-SQL, which PostgreSQL refuses.
CREATE TABLE JK_OPT2EPP (JK_OPT2EPP_ID serial PRIMARY KEY, JK_OPT2EPP_TrNID int NOT NULL,
  JK_OPT2EPP_Eksport smallint NOT NULL, JK_OPT2EPP_Data timestamp NULL);
CREATE OR REPLACE FUNCTION getdate() RETURNS timestamp LANGUAGE sql AS 'SELECT localtimestamp::timestamp';

INSERT INTO cdn.Magazyny VALUES (1, 'MAG1', 'Magazyn główny', 'SPRZEDAŻ', 0), (2, 'SKLEP', 'Sklep Łódź', 'DETAL', 0),
  (3, 'STARY', 'Magazyn zamknięty', 'STARY', 1);
INSERT INTO cdn.FormyPlatnosci VALUES (1, 'gotówka'), (2, 'przelew');
INSERT INTO cdn.Kontrahenci VALUES (1, 'ŻABKA'), (2, 'HURT');
INSERT INTO cdn.Firma VALUES (1101, '5250001122'), (1119, 'FIRMA'), (1149, 'Kwiatowa'), (1150, '5'), (1151, '2'),
  (1152, 'Warszawa'), (1153, '00-001'), (1156, 'Firma "Testowa"'), (1157, 'Sp. z o.o.');

INSERT INTO cdn.TraNag (TrN_TrNID, TrN_TypDokumentu, TrN_Korekta, TrN_ZwrId, TrN_NumerPelny, TrN_NumerObcy, TrN_Bufor, TrN_MagZrdId,
  TrN_FPlId, TrN_DataDok, TrN_DataWys, TrN_DataOpe, TrN_DataKur, TrN_Termin, TrN_PodID, TrN_PodNazwa1, TrN_PodUlica, TrN_PodNrDomu,
  TrN_PodNrLokalu, TrN_PodMiasto, TrN_PodKodPocztowy, TrN_PodNipE, TrN_RazemNetto, TrN_RazemVAT, TrN_RazemBrutto,
  TrN_RazemNettoWal, TrN_RazemVATWal, TrN_RazemBruttoWal, TrN_Waluta, TrN_KursL)
SELECT v.id, v.typ, v.kor, v.zwr, v.nr, v.obcy, v.bufor, v.mag, v.fpl, m + v.dzien, m + v.dzien, m + v.dzien - 1, m + v.dzien, m + v.dzien + 14,
  v.pod, v.nazwa, 'Polna', '1', v.lokal, 'Łódź', '90-001', '7270001122', v.netto, v.vat, v.netto + v.vat,
  round(v.netto / v.kurs, 2), round(v.vat / v.kurs, 2), round((v.netto + v.vat) / v.kurs, 2), v.waluta, v.kurs
FROM (SELECT date_trunc('month', current_date)::date - 1 AS m) d,
  (VALUES (1, 302, 0, NULL, 'FS/1', '', 0, 1, 2, 2, 1, 'Żabka sklep', '2', 150.00, 27.00, '', 1.0),
          (2, 302, 1, 1, 'FSKOR/1', '', 0, 1, 2, 4, 1, 'Żabka sklep', '2', -10.00, -2.30, '', 1.0),
          (3, 305, 0, NULL, 'PA/1', '', 0, 2, 1, 3, 2, 'Hurtownia "Zbyt"', '', 30.00, 5.10, '', 1.0),
          (4, 305, 1, 3, 'PAKOR/1', '', 0, 2, 1, 5, 2, 'Hurtownia "Zbyt"', '', -10.00, -0.50, '', 1.0),
          (5, 301, 0, NULL, 'FZ/1', 'F/77', 0, 1, 2, 6, 2, 'Hurtownia "Zbyt"', '', 473.00, 98.90, 'EUR', 4.3),
          (6, 301, 1, 5, 'FZKOR/1', 'FK/3', 0, 2, 2, 7, 2, 'Hurtownia "Zbyt"', '', -53.00, -10.69, '', 1.0),
          (7, 302, 0, NULL, 'FS/2', '', 1, 1, 2, 8, 1, 'Żabka sklep', '2', 100.00, 23.00, '', 1.0),
          (8, 302, 0, NULL, 'FS/3', '', 0, 1, 2, 20, 1, 'Żabka sklep', '2', 100.00, 23.00, '', 1.0))
  AS v(id, typ, kor, zwr, nr, obcy, bufor, mag, fpl, dzien, pod, nazwa, lokal, netto, vat, waluta, kurs);

INSERT INTO cdn.TraElem (TrE_TrNId, TrE_Stawka, TrE_WartoscNetto, TrE_WartoscBrutto) VALUES
  (1, 23, 100.00, 123.00), (1, 8, 50.00, 54.00), (2, 23, -10.00, -12.30), (3, 23, 20.00, 24.60), (3, 5, 10.00, 10.50),
  (4, 5, -10.00, -10.50), (5, 23, 430.00, 528.90), (5, 0, 43.00, 43.00), (6, 23, -43.00, -52.89), (6, 8, -10.00, -10.80),
  (7, 23, 100.00, 123.00), (8, 23, 100.00, 123.00);
-- Every document but the PA correction was sent to the VAT register.
INSERT INTO cdn.VatNag (VaN_TrnID) SELECT TrN_TrNID FROM cdn.TraNag WHERE TrN_TrNID <> 4;
