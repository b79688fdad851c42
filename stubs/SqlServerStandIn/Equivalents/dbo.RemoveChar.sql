-- Stand-in for SQL Server (see StandInFactory.vb): the PostgreSQL equivalent of the schema's
-- T-SQL function dbo.RemoveChar, which keeps the digits of a text.
CREATE FUNCTION dbo.RemoveChar(text) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT regexp_replace($1, '[^0-9]', '', 'g') $$;
