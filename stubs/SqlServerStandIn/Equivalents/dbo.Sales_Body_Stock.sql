-- Stand-in for SQL Server (see StandInFactory.vb): the PostgreSQL equivalent of the schema's
-- T-SQL trigger dbo.Sales_Body_Stock, on the function of
-- dbo.Purchase_Body_Stock (its file): a line takes from the stock where a purchase adds.
CREATE TRIGGER Sales_Body_Stock AFTER INSERT OR DELETE ON Sales_Body FOR EACH ROW EXECUTE FUNCTION dbo.Purchase_Body_Stock('-1');
