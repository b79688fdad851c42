-- Stand-in for SQL Server (see StandInFactory.vb): the PostgreSQL equivalent of the schema's
-- T-SQL trigger dbo.SalesReturn_Body_Stock, on the function of
-- dbo.Purchase_Body_Stock (its file): a line adds to the stock as a purchase does.
CREATE TRIGGER SalesReturn_Body_Stock AFTER INSERT OR DELETE ON SalesReturn_Body FOR EACH ROW EXECUTE FUNCTION dbo.Purchase_Body_Stock('1');
