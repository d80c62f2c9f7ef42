-- Stand-in schema for PostgreSQL: the T-SQL string "+" the given SQL uses, and the host ERP's
-- tables that the program and stubs/CDN read and write. Loaded into the configuration database
-- and into each company database alike.
SET client_min_messages = warning;
CREATE OR REPLACE FUNCTION public.tsql_plus(text, text) RETURNS text
    LANGUAGE sql IMMUTABLE AS 'SELECT $1 || $2';
CREATE OR REPLACE FUNCTION public.tsql_plus(text, character) RETURNS text
    LANGUAGE sql IMMUTABLE AS 'SELECT $1 || format(''%s'', $2)';
DROP OPERATOR IF EXISTS public.+ (text, text);
DROP OPERATOR IF EXISTS public.+ (text, character);
CREATE OPERATOR public.+ (LEFTARG = text, RIGHTARG = text, FUNCTION = public.tsql_plus);
CREATE OPERATOR public.+ (LEFTARG = text, RIGHTARG = character, FUNCTION = public.tsql_plus);

CREATE SCHEMA IF NOT EXISTS cdn;
-- Configuration database: the companies and their databases.
CREATE TABLE IF NOT EXISTS cdn.bazy (baz_nazwa text NOT NULL, baz_nazwabazy text NOT NULL);
-- Company database: workers, their contracts, time rows and document definitions.
CREATE TABLE IF NOT EXISTS cdn.pracidx (pri_praid serial PRIMARY KEY, pri_kod text NOT NULL,
    pri_nazwisko text NOT NULL DEFAULT '', pri_imie1 text NOT NULL DEFAULT '', pri_pesel text NOT NULL DEFAULT '');
CREATE OR REPLACE VIEW cdn.pracownicy AS SELECT pri_praid AS pra_praid, pri_kod AS pra_kod FROM cdn.pracidx;
CREATE TABLE IF NOT EXISTS cdn.defdokum (ddf_ddfid serial PRIMARY KEY, ddf_klasa int NOT NULL, ddf_symbol text NOT NULL);
CREATE TABLE IF NOT EXISTS cdn.umowy (umw_umwid serial PRIMARY KEY, umw_praid int NOT NULL,
    umw_dataod date NOT NULL, umw_datado date NOT NULL, umw_brutto numeric(15,2) NOT NULL DEFAULT 0,
    umw_kwotanastwyp numeric(15,2) NOT NULL DEFAULT 0, umw_ddfid int);
CREATE TABLE IF NOT EXISTS cdn.umowyczas (ucz_umwid int NOT NULL, ucz_czas timestamp NOT NULL,
    ucz_miesiac int NOT NULL, ucz_rok int NOT NULL);
