-- Stand-in for SQL Server (see StandInFactory.vb): the PostgreSQL equivalent of the schema's
-- T-SQL trigger dbo.PhysicalStock_Body_Stock, a line at a time: a saved line sets the stock.
CREATE FUNCTION dbo.PhysicalStock_Body_Stock() RETURNS trigger LANGUAGE plpgsql AS $$
BEGIN
    UPDATE Master_Product SET Quantity = COALESCE(NEW.UnitQty, 0) WHERE ID = NEW.Product AND COALESCE(NEW.BatchNo, 0) = 0;
    UPDATE Master_BatchList SET Quantity = COALESCE(NEW.UnitQty, 0) WHERE ID = NEW.BatchNo;
    RETURN NULL;
END $$;
CREATE TRIGGER PhysicalStock_Body_Stock AFTER INSERT ON PhysicalStock_Body FOR EACH ROW EXECUTE FUNCTION dbo.PhysicalStock_Body_Stock();
