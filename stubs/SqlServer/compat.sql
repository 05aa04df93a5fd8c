-- Stands in for Microsoft SQL Server: the PostgreSQL functions, operators, aggregates and catalogue views
-- the stand-in's T-SQL translation relies on. Run by the stand-in in each database it serves (idempotent).
CREATE EXTENSION IF NOT EXISTS citext;
CREATE SCHEMA IF NOT EXISTS sys;

CREATE TABLE IF NOT EXISTS public.standin_columns (
    schema_name text NOT NULL, table_name text NOT NULL, column_name text NOT NULL,
    table_original text, column_original text, sql_type text NOT NULL, ordinal int,
    PRIMARY KEY (schema_name, table_name, column_name));
CREATE TABLE IF NOT EXISTS public.standin_routines (
    schema_name text NOT NULL, name text NOT NULL, kind text NOT NULL, definition text NOT NULL,
    PRIMARY KEY (schema_name, name));
-- one row per changing statement (insert only, so concurrent writers never wait on each other); pruned by the stand-in
CREATE TABLE IF NOT EXISTS public.standin_table_changes (table_oid oid NOT NULL, last_user_update timestamp(3));
ALTER TABLE public.standin_table_changes DROP CONSTRAINT IF EXISTS standin_table_changes_pkey;
CREATE INDEX IF NOT EXISTS standin_table_changes_oid ON public.standin_table_changes (table_oid, last_user_update);

-- bit columns are boolean: 0/1 compare with and assign to them
UPDATE pg_cast SET castcontext = 'a' WHERE castsource = 'integer'::regtype AND casttarget = 'boolean'::regtype AND castcontext <> 'a';
CREATE OR REPLACE FUNCTION public.standin_bool_eq(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT $1 = ($2 <> 0) $$;
CREATE OR REPLACE FUNCTION public.standin_bool_eq(integer, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT ($1 <> 0) = $2 $$;
CREATE OR REPLACE FUNCTION public.standin_bool_ne(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT $1 <> ($2 <> 0) $$;
CREATE OR REPLACE FUNCTION public.standin_bool_ne(integer, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT ($1 <> 0) <> $2 $$;
CREATE OR REPLACE FUNCTION public.standin_concat(text, text) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT $1 || $2 $$;
CREATE OR REPLACE FUNCTION public.standin_ts_plus(timestamp, integer) RETURNS timestamp LANGUAGE sql IMMUTABLE AS $$ SELECT $1 + $2 * interval '1 day' $$;
CREATE OR REPLACE FUNCTION public.standin_ts_minus(timestamp, integer) RETURNS timestamp LANGUAGE sql IMMUTABLE AS $$ SELECT $1 - $2 * interval '1 day' $$;
DO $$ BEGIN CREATE OPERATOR public.= (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = public.standin_bool_eq); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE OPERATOR public.= (LEFTARG = integer, RIGHTARG = boolean, FUNCTION = public.standin_bool_eq); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE OPERATOR public.<> (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = public.standin_bool_ne); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE OPERATOR public.<> (LEFTARG = integer, RIGHTARG = boolean, FUNCTION = public.standin_bool_ne); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE OPERATOR public.+ (LEFTARG = text, RIGHTARG = text, FUNCTION = public.standin_concat); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE OPERATOR public.+ (LEFTARG = timestamp, RIGHTARG = integer, FUNCTION = public.standin_ts_plus); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE OPERATOR public.- (LEFTARG = timestamp, RIGHTARG = integer, FUNCTION = public.standin_ts_minus); EXCEPTION WHEN duplicate_function THEN NULL; END $$;

-- aggregates with SQL Server's result types (search_path puts public before pg_catalog)
CREATE OR REPLACE FUNCTION public.standin_avg_acc(bigint[], integer) RETURNS bigint[] LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN $2 IS NULL THEN $1 ELSE ARRAY[$1[1] + $2, $1[2] + 1] END $$;
CREATE OR REPLACE FUNCTION public.standin_avg_acc(bigint[], smallint) RETURNS bigint[] LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN $2 IS NULL THEN $1 ELSE ARRAY[$1[1] + $2, $1[2] + 1] END $$;
CREATE OR REPLACE FUNCTION public.standin_avg_int(bigint[]) RETURNS integer LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN $1[2] = 0 THEN NULL ELSE ($1[1] / $1[2])::integer END $$;
CREATE OR REPLACE FUNCTION public.standin_sum_i2(integer, smallint) RETURNS integer LANGUAGE sql IMMUTABLE AS
$$ SELECT CASE WHEN $2 IS NULL THEN $1 ELSE coalesce($1, 0) + $2 END $$;
DO $$ BEGIN CREATE AGGREGATE public.sum(integer) (SFUNC = int4pl, STYPE = integer); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE AGGREGATE public.sum(smallint) (SFUNC = public.standin_sum_i2, STYPE = integer); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE AGGREGATE public.avg(integer) (SFUNC = public.standin_avg_acc, STYPE = bigint[], FINALFUNC = public.standin_avg_int, INITCOND = '{0,0}'); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE AGGREGATE public.avg(smallint) (SFUNC = public.standin_avg_acc, STYPE = bigint[], FINALFUNC = public.standin_avg_int, INITCOND = '{0,0}'); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE AGGREGATE public.max(boolean) (SFUNC = boolor_statefunc, STYPE = boolean); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE AGGREGATE public.min(boolean) (SFUNC = booland_statefunc, STYPE = boolean); EXCEPTION WHEN duplicate_function THEN NULL; END $$;

-- date and time
CREATE OR REPLACE FUNCTION public.standin_snap(t timestamp) RETURNS timestamp(3) LANGUAGE sql IMMUTABLE AS
$$ SELECT date_trunc('second', t) + make_interval(secs => round(round((extract(microseconds FROM t)::numeric % 1000000) / 1000 * 0.3) / 0.3) / 1000.0) $$;
CREATE OR REPLACE FUNCTION public.getdate() RETURNS timestamp(3) LANGUAGE sql VOLATILE AS $$ SELECT public.standin_snap(clock_timestamp()::timestamp) $$;
CREATE OR REPLACE FUNCTION public.getutcdate() RETURNS timestamp(3) LANGUAGE sql VOLATILE AS $$ SELECT public.standin_snap((clock_timestamp() AT TIME ZONE 'UTC')::timestamp) $$;
CREATE OR REPLACE FUNCTION public.dateadd(part text, n double precision, d timestamp) RETURNS timestamp LANGUAGE sql IMMUTABLE AS $$
SELECT d + trunc(n)::bigint * CASE part
  WHEN 'year' THEN interval '1 year' WHEN 'quarter' THEN interval '3 months' WHEN 'month' THEN interval '1 month'
  WHEN 'week' THEN interval '7 days' WHEN 'hour' THEN interval '1 hour' WHEN 'minute' THEN interval '1 minute'
  WHEN 'second' THEN interval '1 second' WHEN 'millisecond' THEN interval '1 millisecond'
  WHEN 'microsecond' THEN interval '1 microsecond' WHEN 'nanosecond' THEN interval '0' ELSE interval '1 day' END $$;
CREATE OR REPLACE FUNCTION public.datediff(part text, a timestamp, b timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$
SELECT (CASE part
  WHEN 'year' THEN extract(year FROM b) - extract(year FROM a)
  WHEN 'quarter' THEN (extract(year FROM b) * 4 + extract(quarter FROM b)) - (extract(year FROM a) * 4 + extract(quarter FROM a))
  WHEN 'month' THEN (extract(year FROM b) * 12 + extract(month FROM b)) - (extract(year FROM a) * 12 + extract(month FROM a))
  WHEN 'week' THEN ((b::date - extract(dow FROM b)::int) - (a::date - extract(dow FROM a)::int)) / 7
  WHEN 'hour' THEN (extract(epoch FROM date_trunc('hour', b)) - extract(epoch FROM date_trunc('hour', a))) / 3600
  WHEN 'minute' THEN (extract(epoch FROM date_trunc('minute', b)) - extract(epoch FROM date_trunc('minute', a))) / 60
  WHEN 'second' THEN extract(epoch FROM date_trunc('second', b)) - extract(epoch FROM date_trunc('second', a))
  WHEN 'millisecond' THEN trunc(extract(epoch FROM b - a) * 1000)
  ELSE b::date - a::date END)::integer $$;
CREATE OR REPLACE FUNCTION public.datepart(part text, d timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$
SELECT (CASE part WHEN 'dow' THEN extract(dow FROM d) + 1 WHEN 'millisecond' THEN trunc(extract(milliseconds FROM d))::int % 1000
  WHEN 'microsecond' THEN extract(microseconds FROM d)::int % 1000000 WHEN 'nanosecond' THEN (extract(microseconds FROM d)::int % 1000000) * 1000
  WHEN 'second' THEN trunc(extract(second FROM d)) ELSE extract(epoch FROM d) * 0 + date_part(part, d) END)::integer $$;
CREATE OR REPLACE FUNCTION public.datename(part text, d timestamp) RETURNS text LANGUAGE sql IMMUTABLE AS $$
SELECT CASE part WHEN 'month' THEN to_char(d, 'FMMonth') WHEN 'dow' THEN to_char(d, 'FMDay') ELSE public.datepart(part, d)::text END $$;
CREATE OR REPLACE FUNCTION public.year(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT extract(year FROM $1)::integer $$;
CREATE OR REPLACE FUNCTION public.month(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT extract(month FROM $1)::integer $$;
CREATE OR REPLACE FUNCTION public.day(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT extract(day FROM $1)::integer $$;
CREATE OR REPLACE FUNCTION public.standin_convert_style(timestamp, text) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT to_char($1, $2) $$;
CREATE OR REPLACE FUNCTION public.isdate(text) RETURNS integer LANGUAGE plpgsql IMMUTABLE AS
$$ BEGIN PERFORM $1::timestamp; RETURN 1; EXCEPTION WHEN others THEN RETURN 0; END $$;

-- strings
CREATE OR REPLACE FUNCTION public.len(text) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT length(rtrim($1)) $$;
CREATE OR REPLACE FUNCTION public.datalength(text) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT length($1) * 2 $$;
CREATE OR REPLACE FUNCTION public.datalength(bytea) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT length($1) $$;
CREATE OR REPLACE FUNCTION public.charindex(text, text) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT position(lower($1) IN lower($2)) $$;
CREATE OR REPLACE FUNCTION public.charindex(text, text, integer) RETURNS integer LANGUAGE sql IMMUTABLE AS $$
SELECT CASE WHEN $3 <= 1 THEN position(lower($1) IN lower($2))
            WHEN position(lower($1) IN lower(substr($2, $3))) = 0 THEN 0 ELSE position(lower($1) IN lower(substr($2, $3))) + $3 - 1 END $$;
CREATE OR REPLACE FUNCTION public.replicate(text, integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT repeat($1, $2) $$;
CREATE OR REPLACE FUNCTION public.space(integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT repeat(' ', $1) $$;
CREATE OR REPLACE FUNCTION public.stuff(text, integer, integer, text) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT overlay($1 PLACING $4 FROM $2 FOR $3) $$;
CREATE OR REPLACE FUNCTION public.round(double precision, integer) RETURNS double precision LANGUAGE sql IMMUTABLE AS $$ SELECT round($1::numeric, $2)::double precision $$;
CREATE OR REPLACE FUNCTION public.square(double precision) RETURNS double precision LANGUAGE sql IMMUTABLE AS $$ SELECT $1 * $1 $$;
CREATE OR REPLACE FUNCTION public.newid() RETURNS uuid LANGUAGE sql VOLATILE AS $$ SELECT gen_random_uuid() $$;
CREATE OR REPLACE FUNCTION public.standin_xml_value(doc text, path text) RETURNS text LANGUAGE plpgsql IMMUTABLE AS $$
DECLARE p text := path; r xml[];
BEGIN
  IF doc IS NULL OR doc = '' THEN RETURN NULL; END IF;
  p := regexp_replace(p, '^\((.*)\)\[1\]$', '\1');
  IF p !~ '/@[^/]+$' AND p !~ 'text\(\)$' THEN p := p || '/text()'; END IF;
  r := xpath(p, doc::xml);
  IF r IS NULL OR array_length(r, 1) IS NULL THEN RETURN NULL; END IF;
  RETURN replace(replace(replace(replace(replace(r[1]::text, '&lt;', '<'), '&gt;', '>'), '&quot;', '"'), '&apos;', ''''), '&amp;', '&');
EXCEPTION WHEN others THEN RETURN NULL;
END $$;

-- identity and rowversion
CREATE OR REPLACE FUNCTION public.scope_identity() RETURNS numeric LANGUAGE plpgsql VOLATILE AS
$$ BEGIN RETURN lastval(); EXCEPTION WHEN others THEN RETURN NULL; END $$;
-- not a sequence: lastval() (SCOPE_IDENTITY) must keep returning the identity of the insert
CREATE OR REPLACE FUNCTION public.standin_rowversion() RETURNS bytea LANGUAGE sql VOLATILE AS $$ SELECT int8send((extract(epoch FROM clock_timestamp()) * 1000000)::bigint) $$;
CREATE OR REPLACE FUNCTION public.standin_rowversion_trigger() RETURNS trigger LANGUAGE plpgsql AS $$
BEGIN
  NEW := jsonb_populate_record(NEW, jsonb_build_object(TG_ARGV[0], '\x' || encode(public.standin_rowversion(), 'hex')));
  RETURN NEW;
END $$;
CREATE OR REPLACE FUNCTION public.standin_note_change() RETURNS trigger LANGUAGE plpgsql AS $$
BEGIN
  INSERT INTO public.standin_table_changes VALUES (TG_RELID, public.getdate());
  RETURN NULL;
END $$;

-- catalogue
CREATE OR REPLACE FUNCTION public.standin_regclass(name text) RETURNS regclass LANGUAGE sql STABLE AS $$
SELECT to_regclass(regexp_replace(regexp_replace(lower(replace(replace(name, '[', ''), ']', '')), '^dbo\.', 'public.'), '^[^.]*\.dbo\.', 'public.')) $$;
CREATE OR REPLACE FUNCTION public.object_id(name text) RETURNS integer LANGUAGE sql STABLE AS $$ SELECT public.standin_regclass(name)::oid::integer $$;
CREATE OR REPLACE FUNCTION public.object_id(name text, kind text) RETURNS integer LANGUAGE sql STABLE AS $$
SELECT coalesce(public.standin_regclass(name)::oid::integer,
  (SELECT p.oid::integer FROM pg_proc p WHERE p.proname = lower(regexp_replace(replace(replace(name, '[', ''), ']', ''), '^.*\.', '')) LIMIT 1),
  (SELECT 1 FROM public.standin_routines r WHERE r.name = lower(regexp_replace(replace(replace(name, '[', ''), ']', ''), '^.*\.', '')) LIMIT 1)) $$;
CREATE OR REPLACE FUNCTION public.object_name(id integer) RETURNS text LANGUAGE sql STABLE AS $$
SELECT coalesce((SELECT m.table_original FROM public.standin_columns m JOIN pg_class c ON c.relname = m.table_name WHERE c.oid = id::oid LIMIT 1),
                (SELECT relname::text FROM pg_class WHERE oid = id::oid)) $$;
CREATE OR REPLACE FUNCTION public.db_id() RETURNS integer LANGUAGE sql STABLE AS $$ SELECT oid::integer FROM pg_database WHERE datname = current_database() $$;
CREATE OR REPLACE FUNCTION public.db_id(text) RETURNS integer LANGUAGE sql STABLE AS $$ SELECT oid::integer FROM pg_database WHERE datname = lower(regexp_replace($1, '[^A-Za-z0-9]', '_', 'g')) $$;
CREATE OR REPLACE FUNCTION public.db_name() RETURNS text LANGUAGE sql STABLE AS $$ SELECT current_database()::text $$;
CREATE OR REPLACE VIEW sys.objects AS
  SELECT coalesce((SELECT m.table_original FROM public.standin_columns m WHERE m.table_name = c.relname LIMIT 1), c.relname::text)::citext AS name,
         c.oid::integer AS object_id, CASE c.relkind WHEN 'v' THEN 'V' ELSE 'U' END::text AS type, 1 AS schema_id
  FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace
  WHERE c.relkind IN ('r', 'v') AND n.nspname NOT IN ('pg_catalog', 'information_schema', 'sys');
CREATE OR REPLACE VIEW sys.tables AS SELECT * FROM sys.objects WHERE type = 'U';
CREATE OR REPLACE VIEW sys.views AS SELECT * FROM sys.objects WHERE type = 'V';
CREATE OR REPLACE VIEW sys.columns AS
  SELECT coalesce(m.column_original, a.attname::text)::citext AS name, a.attrelid::integer AS object_id, a.attnum::integer AS column_id,
         NOT a.attnotnull AS is_nullable
  FROM pg_attribute a JOIN pg_class c ON c.oid = a.attrelid JOIN pg_namespace n ON n.oid = c.relnamespace
  LEFT JOIN public.standin_columns m ON m.schema_name = n.nspname AND m.table_name = c.relname AND m.column_name = a.attname
  WHERE a.attnum > 0 AND NOT a.attisdropped AND c.relkind IN ('r', 'v');
DROP VIEW IF EXISTS sys.dm_db_index_usage_stats;
CREATE VIEW sys.dm_db_index_usage_stats AS
  SELECT public.db_id() AS database_id, t.table_oid::integer AS object_id, 1 AS index_id, max(t.last_user_update)::timestamp(3) AS last_user_update,
         max(t.last_user_update)::timestamp(3) AS last_user_seek, max(t.last_user_update)::timestamp(3) AS last_user_scan
  FROM public.standin_table_changes t GROUP BY t.table_oid;

CREATE OR REPLACE FUNCTION public.standin_compat_version() RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT 5 $$;
