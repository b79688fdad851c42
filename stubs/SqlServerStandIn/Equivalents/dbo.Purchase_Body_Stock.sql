-- Stand-in for SQL Server (see StandInFactory.vb): the PostgreSQL equivalent of the schema's
-- T-SQL trigger dbo.Purchase_Body_Stock, the first of its stock triggers, a line at a time. Its
-- function serves the others too (dbo.SalesReturn_Body_Stock, dbo.Sales_Body_Stock and
-- dbo.PurchaseReturn_Body_Stock): its argument is 1 where a saved line adds to the stock, -1
-- where it takes from it; a deleted line undoes what it did.
CREATE FUNCTION dbo.Purchase_Body_Stock() RETURNS trigger LANGUAGE plpgsql AS $$
DECLARE Line record := COALESCE(NEW, OLD); Moved numeric := CASE TG_OP WHEN 'INSERT' THEN 1 ELSE -1 END * CAST(TG_ARGV[0] AS numeric);
BEGIN
    UPDATE Master_Product SET Quantity = COALESCE(Quantity, 0) + Moved * COALESCE(Line.UnitQty, 0) WHERE ID = Line.Product AND COALESCE(Line.BatchNo, 0) = 0;
    UPDATE Master_BatchList SET Quantity = COALESCE(Quantity, 0) + Moved * COALESCE(Line.UnitQty, 0) WHERE ID = Line.BatchNo;
    UPDATE Master_Product SET Quantity = COALESCE(Quantity, 0) + Moved * COALESCE(Line.FreeProductQty, 0) WHERE ID = Line.FreeProduct;
    RETURN NULL;
END $$;
CREATE TRIGGER Purchase_Body_Stock AFTER INSERT OR DELETE ON Purchase_Body FOR EACH ROW EXECUTE FUNCTION dbo.Purchase_Body_Stock('1');
