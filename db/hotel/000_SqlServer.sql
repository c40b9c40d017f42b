-- T-SQL compatibility for the SQL Server stand-in (stubs/SqlServer): the functions, operators and types
-- that the program's given T-SQL text uses, so that it runs on PostgreSQL as written.

-- GETDATE(): the current local date and time (SQL Server datetime keeps milliseconds)
CREATE OR REPLACE FUNCTION getdate() RETURNS timestamp LANGUAGE sql AS $$ SELECT clock_timestamp()::timestamp(3) $$;

-- ISNULL(a, b)
CREATE OR REPLACE FUNCTION isnull(anycompatible, anycompatible) RETURNS anycompatible
  LANGUAGE sql IMMUTABLE AS $$ SELECT coalesce($1, $2) $$;

-- LEN(s): length without trailing blanks
CREATE OR REPLACE FUNCTION len(text) RETURNS integer
  LANGUAGE sql IMMUTABLE STRICT AS $$ SELECT length(rtrim($1, ' ')) $$;
CREATE OR REPLACE FUNCTION len(numeric) RETURNS integer
  LANGUAGE sql IMMUTABLE STRICT AS $$ SELECT length($1::text) $$;

-- SPACE(n)
CREATE OR REPLACE FUNCTION space(integer) RETURNS text
  LANGUAGE sql IMMUTABLE STRICT AS $$ SELECT repeat(' ', $1) $$;

-- ISNUMERIC(x): 1 when x reads as a number, else 0
CREATE OR REPLACE FUNCTION isnumeric(text) RETURNS integer LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE WHEN $1 ~ '^\s*[-+]?(\d+\.?\d*|\.\d+)([eE][-+]?\d+)?\s*$' THEN 1 ELSE 0 END $$;
CREATE OR REPLACE FUNCTION isnumeric(numeric) RETURNS integer
  LANGUAGE sql IMMUTABLE AS $$ SELECT CASE WHEN $1 IS NULL THEN 0 ELSE 1 END $$;

-- s1 + s2 on strings
CREATE OR REPLACE FUNCTION tsql_concat(text, text) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS $$ SELECT $1 || $2 $$;
DO $$ BEGIN
  CREATE OPERATOR + (LEFTARG = text, RIGHTARG = text, FUNCTION = tsql_concat);
EXCEPTION WHEN duplicate_function THEN NULL; END $$;

-- the type names used in CAST(... AS datetime / nvarchar)
DO $$ BEGIN
  CREATE DOMAIN datetime AS timestamp(3);
EXCEPTION WHEN duplicate_object THEN NULL; END $$;
DO $$ BEGIN
  CREATE DOMAIN nvarchar AS varchar;
EXCEPTION WHEN duplicate_object THEN NULL; END $$;

-- OBJECT_ID(N'[dbo].[name]') and sys.objects (tables U, views V)
CREATE OR REPLACE FUNCTION object_id(text) RETURNS integer LANGUAGE sql STABLE AS $$
  SELECT to_regclass(lower(regexp_replace(regexp_replace($1, '[][]', '', 'g'), '^dbo\.', '', 'i')))::oid::integer $$;
CREATE SCHEMA IF NOT EXISTS sys;
CREATE OR REPLACE VIEW sys.objects AS
  SELECT c.oid::integer AS object_id, c.relname::text AS name,
         CASE c.relkind WHEN 'v' THEN 'V' ELSE 'U' END AS type
  FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace
  WHERE c.relkind IN ('r', 'v', 'p') AND n.nspname NOT IN ('pg_catalog', 'information_schema', 'sys');
