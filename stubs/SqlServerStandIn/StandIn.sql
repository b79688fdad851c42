-- Stand-in for SQL Server (see StandInFactory.vb): the PostgreSQL objects that give T-SQL's
-- built-in forms their SQL Server meaning. Run once on a new database, before the schema script.

-- Text compares without regard to case, as under SQL Server's default collation.
CREATE EXTENSION IF NOT EXISTS citext;

-- SQL Server's dbo schema, where its user functions live.
CREATE SCHEMA IF NOT EXISTS dbo;

-- ISNULL(a, b): the first value that is not NULL, of the type of a; '' stands for 0 (or false,
-- or 1900-01-01) when a is a number (or bit, or date).
CREATE FUNCTION isnull(anycompatible, anycompatible) RETURNS anycompatible LANGUAGE sql IMMUTABLE AS 'SELECT COALESCE($1, $2)';
CREATE FUNCTION isnull(text, text) RETURNS text LANGUAGE sql IMMUTABLE AS 'SELECT COALESCE($1, $2)';
CREATE FUNCTION isnull(citext, text) RETURNS citext LANGUAGE sql IMMUTABLE AS 'SELECT COALESCE($1, CAST($2 AS citext))';
CREATE FUNCTION isnull(integer, text) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT COALESCE($1, CAST(NULLIF($2, '''') AS integer), 0)';
CREATE FUNCTION isnull(bigint, text) RETURNS bigint LANGUAGE sql IMMUTABLE AS 'SELECT COALESCE($1, CAST(NULLIF($2, '''') AS bigint), 0)';
CREATE FUNCTION isnull(numeric, text) RETURNS numeric LANGUAGE sql IMMUTABLE AS 'SELECT COALESCE($1, CAST(NULLIF($2, '''') AS numeric), 0)';
CREATE FUNCTION isnull(boolean, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT COALESCE($1, CAST(NULLIF($2, '''') AS boolean), false)';
CREATE FUNCTION isnull(date, text) RETURNS date LANGUAGE sql IMMUTABLE AS 'SELECT COALESCE($1, CAST(COALESCE(NULLIF($2, ''''), ''01/01/1900'') AS date))';
CREATE FUNCTION isnull(timestamp, text) RETURNS timestamp LANGUAGE sql IMMUTABLE AS 'SELECT COALESCE($1, CAST(COALESCE(NULLIF($2, ''''), ''01/01/1900'') AS timestamp))';

-- CONVERT(int type, x) as SQL Server does it: '' gives 0 and a number loses its fraction.
CREATE FUNCTION tsql_int(text) RETURNS numeric LANGUAGE sql IMMUTABLE AS 'SELECT CASE WHEN btrim($1) = '''' THEN 0 ELSE trunc(CAST($1 AS numeric)) END';

-- a + b joins strings; NULL on either side gives NULL.
CREATE FUNCTION tsql_concat(text, text) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 || $2';
CREATE OPERATOR + (LEFTARG = text, RIGHTARG = text, FUNCTION = tsql_concat);

-- LIKE on a number compares its text.
CREATE FUNCTION tsql_like(bigint, text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT CAST($1 AS text) LIKE $2';
CREATE FUNCTION tsql_notlike(bigint, text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT CAST($1 AS text) NOT LIKE $2';
CREATE OPERATOR ~~ (LEFTARG = bigint, RIGHTARG = text, FUNCTION = tsql_like);
CREATE OPERATOR !~~ (LEFTARG = bigint, RIGHTARG = text, FUNCTION = tsql_notlike);

-- A bit compares with 0 and 1.
CREATE FUNCTION tsql_booleq(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 = ($2 <> 0)';
CREATE FUNCTION tsql_boolne(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 <> ($2 <> 0)';
CREATE FUNCTION tsql_inteqbool(integer, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT ($1 <> 0) = $2';
CREATE FUNCTION tsql_intnebool(integer, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT ($1 <> 0) <> $2';
CREATE OPERATOR = (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = tsql_booleq, COMMUTATOR = =, NEGATOR = <>);
CREATE OPERATOR <> (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = tsql_boolne, COMMUTATOR = <>, NEGATOR = =);
CREATE OPERATOR = (LEFTARG = integer, RIGHTARG = boolean, FUNCTION = tsql_inteqbool, COMMUTATOR = =, NEGATOR = <>);
CREATE OPERATOR <> (LEFTARG = integer, RIGHTARG = boolean, FUNCTION = tsql_intnebool, COMMUTATOR = <>, NEGATOR = =);
