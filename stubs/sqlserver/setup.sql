-- Stand-in for the ERP's SQL Server database: PostgreSQL with the T-SQL names the program uses
-- and the ERP tables it reads (only the columns the code names). No rows: whoever runs it adds data.
CREATE SCHEMA IF NOT EXISTS cdn;
CREATE SCHEMA IF NOT EXISTS dbo;
CREATE SCHEMA IF NOT EXISTS sys;

CREATE DOMAIN public.datetime AS timestamp;
-- Texts compare without regard to letter case, as under the ERP's SQL Server collation.
CREATE COLLATION public.ci (PROVIDER = icu, LOCALE = 'und-u-ks-level2', DETERMINISTIC = false);
CREATE DOMAIN public.nvarchar AS text COLLATE public.ci;
CREATE FUNCTION public.getdate() RETURNS timestamp LANGUAGE sql AS $$ SELECT localtimestamp $$;
CREATE FUNCTION public.isnull(anycompatible, anycompatible) RETURNS anycompatible LANGUAGE sql AS $$ SELECT coalesce($1, $2) $$;
CREATE FUNCTION public.len(text) RETURNS integer LANGUAGE sql AS $$ SELECT length(rtrim($1)) $$;
CREATE OPERATOR public.+ (LEFTARG = text, RIGHTARG = text, FUNCTION = textcat);

-- Tables, views and triggers under the ids that OBJECT_ID returns.
CREATE VIEW sys.objects AS
  SELECT c.oid::int AS object_id, c.relname::text AS name, n.nspname::text AS schema_name,
         CASE c.relkind WHEN 'v' THEN 'V' ELSE 'U' END AS type
    FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace WHERE c.relkind IN ('r', 'v')
  UNION ALL
  SELECT t.oid::int, t.tgname::text, n.nspname::text, 'TR'
    FROM pg_trigger t JOIN pg_class c ON c.oid = t.tgrelid JOIN pg_namespace n ON n.oid = c.relnamespace
   WHERE NOT t.tgisinternal;
CREATE FUNCTION public.object_id(text) RETURNS integer LANGUAGE sql STABLE AS $$
  SELECT object_id FROM sys.objects
   WHERE lower(name) = lower(split_part($1, '.', 2)) AND lower(schema_name) = lower(split_part($1, '.', 1))
   LIMIT 1 $$;

CREATE FUNCTION cdn.AtrybutDateTimeValue(text) RETURNS text LANGUAGE sql AS $$ SELECT $1 $$;

CREATE TABLE cdn.Magazyny (Mag_MagId integer PRIMARY KEY, Mag_Symbol nvarchar);
CREATE TABLE cdn.Kontrahenci (Knt_KntId integer PRIMARY KEY, Knt_Kod nvarchar);
CREATE TABLE cdn.Towary (
  Twr_TwrId integer PRIMARY KEY, Twr_Kod nvarchar, Twr_Nazwa nvarchar, Twr_EAN nvarchar, Twr_NumerKat nvarchar,
  Twr_Typ integer DEFAULT 1, Twr_Produkt integer DEFAULT 0, Twr_NieAktywny integer DEFAULT 0,
  Twr_TS_Mod timestamp DEFAULT localtimestamp);
CREATE TABLE cdn.TwrCeny (TwC_TwCId serial PRIMARY KEY, TwC_TwrID integer, TwC_TwCNumer integer, TwC_Wartosc numeric(18,2));
CREATE TABLE cdn.TraNag (
  TrN_TrNID integer PRIMARY KEY, TrN_TypDokumentu integer, TrN_Rodzaj integer, TrN_Bufor integer DEFAULT 0,
  TrN_ZwroconoCalaIlosc integer DEFAULT 0, TrN_NumerPelny nvarchar, TrN_NumerString nvarchar, TrN_NumerNr integer,
  TrN_NumerObcy nvarchar, TrN_DataDok timestamp, TrN_PodID integer, TrN_PodNazwa1 nvarchar, TrN_MagZrdId integer,
  TrN_RazemBrutto numeric(18,2), TrN_TS_Mod timestamp DEFAULT localtimestamp);
CREATE TABLE cdn.TraElem (
  TrE_TrEID integer PRIMARY KEY, TrE_TrNId integer, TrE_TwrId integer, TrE_MagId integer, TrE_TwrKod nvarchar,
  TrE_TwrNazwa nvarchar, TrE_TwrEAN nvarchar, TrE_TwrNumerKat nvarchar, TrE_DataDok timestamp, TrE_Ilosc numeric(18,4),
  TrE_IloscJM numeric(18,4), TrE_Jm nvarchar, TrE_WartoscZakupu numeric(18,2));
CREATE TABLE cdn.DefAtrybuty (DeA_DeAId integer PRIMARY KEY, DeA_Kod nvarchar, DeA_Nazwa nvarchar, DeA_Typ integer, DeA_Format integer);
CREATE TABLE cdn.DokAtrybuty (DAt_DAtId integer PRIMARY KEY, DAt_TrNId integer, DAt_DeAId integer, DAt_Kod nvarchar, DAt_WartoscTxt nvarchar);
CREATE TABLE cdn.TraElemAtr (TrA_TrAId integer PRIMARY KEY, TrA_TrEId integer, TrA_DeAId integer, TrA_Kod nvarchar, TrA_Wartosc nvarchar);
CREATE TABLE cdn.DaneBinarne (DAB_DABID integer PRIMARY KEY, DAB_Wartosc bytea);
CREATE TABLE cdn.TwrAtrybuty (TwA_TwAId serial PRIMARY KEY, TwA_TwrId integer, TwA_DeAId integer, TwA_WartoscTxt nvarchar, TwA_DABID integer);
CREATE TABLE cdn.ProdReceptury (PdR_PdRId integer PRIMARY KEY, PdR_TwrId integer, PdR_Domyslna integer DEFAULT 1, PdR_TS_Mod timestamp DEFAULT localtimestamp);
CREATE TABLE cdn.ProdSkladniki (PdS_PdSId integer PRIMARY KEY, PdS_PdRId integer, PdS_TwrId integer, PdS_MagId integer, PdS_Ilosc numeric(18,4), PdS_Jm nvarchar);
-- Stock on hand per warehouse and goods (what dbo.JK_DostepneMagTwr sums up to a date).
CREATE TABLE cdn.TwrZasoby (TwZ_TwZId serial PRIMARY KEY, TwZ_TwrId integer, TwZ_MagId integer, TwZ_Ilosc numeric(18,4), TwZ_Data timestamp DEFAULT localtimestamp);

DO $$ BEGIN EXECUTE format('ALTER DATABASE %I SET search_path = dbo, public', current_database()); END $$;
