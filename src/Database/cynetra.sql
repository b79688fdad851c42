-- cynetra database schema, written for SQL Server (T-SQL). Run it on an empty database, batch by
-- batch (GO separates the batches). The rows at the end are the ones the program needs before it
-- can do anything: the ADMIN user, the company, the options, the accounts the screens look up and
-- the voucher number series.

-- The vouchers kept under the table prefix SALES: one header row a voucher, one body row a line.
CREATE TABLE Sales_Header (
    VNo nvarchar(50) NOT NULL,
    Account int NULL,
    Contra int NULL,
    Doctor int NULL,
    Patient int NULL,
    Salesman int NULL,
    Pricelist nvarchar(50) NULL,
    Date datetime NULL,
    BillTime nvarchar(30) NULL,
    Billingtime nvarchar(40) NULL,
    Quantity decimal(18,3) NULL,
    FreeProductQty decimal(18,3) NULL,
    TotalItems decimal(18,3) NULL,
    Tax decimal(18,2) NULL,
    Discount decimal(18,2) NULL,
    Discount1 decimal(18,2) NULL,
    PointDiscount decimal(18,2) NULL,
    PointsCustomer int NULL,
    NetAmount decimal(18,2) NULL,
    Gross decimal(18,2) NULL,
    Netcharges decimal(18,2) NULL,
    RoundedPaise decimal(18,2) NULL,
    InvoiceValue decimal(18,2) NULL,
    CashAccount int NULL,
    CashReceipt decimal(18,2) NULL,
    CashRefund decimal(18,2) NULL,
    BankAccount int NULL,
    BankReceipt decimal(18,2) NULL,
    DiscountID int NULL,
    ESTIMATEVALUE decimal(18,2) NULL,
    Status int NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL,
    TowardsVNo nvarchar(50) NULL,
    RefVNo nvarchar(50) NULL,
    RefDate nvarchar(20) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    Remarks4 nvarchar(200) NULL,
    Remarks5 nvarchar(200) NULL,
    Remarks6 nvarchar(200) NULL,
    GSTNo nvarchar(50) NULL,
    TERM nvarchar(50) NULL,
    TaxType nvarchar(50) NULL,
    Message nvarchar(500) NULL
)
GO

CREATE TABLE Sales_Body (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NOT NULL,
    Product int NULL,
    Package nvarchar(50) NULL,
    BatchNo int NULL,
    Unit int NULL,
    UnitQty decimal(18,3) NULL,
    Pricelist nvarchar(50) NULL,
    SalesRate decimal(18,3) NULL,
    MRPRate decimal(18,3) NULL,
    PurchaseRate decimal(18,3) NULL,
    UnitPurchaseRate decimal(18,3) NULL,
    Quantity decimal(18,3) NULL,
    Gross decimal(18,2) NULL,
    FreeProduct int NULL,
    FreeProductQty decimal(18,3) NULL,
    Salesman int NULL,
    DiscountRate decimal(18,3) NULL,
    DiscountAmount decimal(18,2) NULL,
    Tax int NULL,
    TaxAmount decimal(18,2) NULL,
    NetAmount decimal(18,2) NULL,
    Variance decimal(18,3) NULL,
    Weightscale nvarchar(50) NULL,
    Weight decimal(18,3) NULL,
    Inclrate decimal(18,3) NULL,
    PInclRate decimal(18,3) NULL,
    othercostrate1 decimal(18,3) NULL,
    othercostrate2 decimal(18,3) NULL,
    othercostamount1 decimal(18,2) NULL,
    othercostamount2 decimal(18,2) NULL,
    deductionrate1 decimal(18,3) NULL,
    deductionrate2 decimal(18,3) NULL,
    deductionamount1 decimal(18,2) NULL,
    deductionamount2 decimal(18,2) NULL,
    Inc_GrossRate decimal(18,3) NULL,
    Inc_GrossDiscount decimal(18,3) NULL,
    Inc_Rate decimal(18,3) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    OrderNo nvarchar(50) NULL,
    MaterialNo nvarchar(50) NULL,
    DeliveryNo nvarchar(50) NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL
)
GO

-- The vouchers kept under the table prefix SALESRETURN: one header row a voucher, one body row a line.
CREATE TABLE SalesReturn_Header (
    VNo nvarchar(50) NOT NULL,
    Account int NULL,
    Contra int NULL,
    Doctor int NULL,
    Patient int NULL,
    Salesman int NULL,
    Pricelist nvarchar(50) NULL,
    Date datetime NULL,
    BillTime nvarchar(30) NULL,
    Billingtime nvarchar(40) NULL,
    Quantity decimal(18,3) NULL,
    FreeProductQty decimal(18,3) NULL,
    TotalItems decimal(18,3) NULL,
    Tax decimal(18,2) NULL,
    Discount decimal(18,2) NULL,
    Discount1 decimal(18,2) NULL,
    PointDiscount decimal(18,2) NULL,
    PointsCustomer int NULL,
    NetAmount decimal(18,2) NULL,
    Gross decimal(18,2) NULL,
    Netcharges decimal(18,2) NULL,
    RoundedPaise decimal(18,2) NULL,
    InvoiceValue decimal(18,2) NULL,
    CashAccount int NULL,
    CashReceipt decimal(18,2) NULL,
    CashRefund decimal(18,2) NULL,
    BankAccount int NULL,
    BankReceipt decimal(18,2) NULL,
    DiscountID int NULL,
    ESTIMATEVALUE decimal(18,2) NULL,
    Status int NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL,
    TowardsVNo nvarchar(50) NULL,
    RefVNo nvarchar(50) NULL,
    RefDate nvarchar(20) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    Remarks4 nvarchar(200) NULL,
    Remarks5 nvarchar(200) NULL,
    Remarks6 nvarchar(200) NULL,
    GSTNo nvarchar(50) NULL,
    TERM nvarchar(50) NULL,
    TaxType nvarchar(50) NULL,
    Message nvarchar(500) NULL
)
GO

CREATE TABLE SalesReturn_Body (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NOT NULL,
    Product int NULL,
    Package nvarchar(50) NULL,
    BatchNo int NULL,
    Unit int NULL,
    UnitQty decimal(18,3) NULL,
    Pricelist nvarchar(50) NULL,
    SalesRate decimal(18,3) NULL,
    MRPRate decimal(18,3) NULL,
    PurchaseRate decimal(18,3) NULL,
    UnitPurchaseRate decimal(18,3) NULL,
    Quantity decimal(18,3) NULL,
    Gross decimal(18,2) NULL,
    FreeProduct int NULL,
    FreeProductQty decimal(18,3) NULL,
    Salesman int NULL,
    DiscountRate decimal(18,3) NULL,
    DiscountAmount decimal(18,2) NULL,
    Tax int NULL,
    TaxAmount decimal(18,2) NULL,
    NetAmount decimal(18,2) NULL,
    Variance decimal(18,3) NULL,
    Weightscale nvarchar(50) NULL,
    Weight decimal(18,3) NULL,
    Inclrate decimal(18,3) NULL,
    PInclRate decimal(18,3) NULL,
    othercostrate1 decimal(18,3) NULL,
    othercostrate2 decimal(18,3) NULL,
    othercostamount1 decimal(18,2) NULL,
    othercostamount2 decimal(18,2) NULL,
    deductionrate1 decimal(18,3) NULL,
    deductionrate2 decimal(18,3) NULL,
    deductionamount1 decimal(18,2) NULL,
    deductionamount2 decimal(18,2) NULL,
    Inc_GrossRate decimal(18,3) NULL,
    Inc_GrossDiscount decimal(18,3) NULL,
    Inc_Rate decimal(18,3) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    OrderNo nvarchar(50) NULL,
    MaterialNo nvarchar(50) NULL,
    DeliveryNo nvarchar(50) NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL
)
GO

-- The vouchers kept under the table prefix PURCHASE: one header row a voucher, one body row a line.
CREATE TABLE Purchase_Header (
    VNo nvarchar(50) NOT NULL,
    Account int NULL,
    Contra int NULL,
    Doctor int NULL,
    Patient int NULL,
    Salesman int NULL,
    Pricelist nvarchar(50) NULL,
    Date datetime NULL,
    BillTime nvarchar(30) NULL,
    Billingtime nvarchar(40) NULL,
    Quantity decimal(18,3) NULL,
    FreeProductQty decimal(18,3) NULL,
    TotalItems decimal(18,3) NULL,
    Tax decimal(18,2) NULL,
    Discount decimal(18,2) NULL,
    Discount1 decimal(18,2) NULL,
    PointDiscount decimal(18,2) NULL,
    PointsCustomer int NULL,
    NetAmount decimal(18,2) NULL,
    Gross decimal(18,2) NULL,
    Netcharges decimal(18,2) NULL,
    RoundedPaise decimal(18,2) NULL,
    InvoiceValue decimal(18,2) NULL,
    CashAccount int NULL,
    CashReceipt decimal(18,2) NULL,
    CashRefund decimal(18,2) NULL,
    BankAccount int NULL,
    BankReceipt decimal(18,2) NULL,
    DiscountID int NULL,
    ESTIMATEVALUE decimal(18,2) NULL,
    Status int NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL,
    TowardsVNo nvarchar(50) NULL,
    RefVNo nvarchar(50) NULL,
    RefDate nvarchar(20) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    Remarks4 nvarchar(200) NULL,
    Remarks5 nvarchar(200) NULL,
    Remarks6 nvarchar(200) NULL,
    GSTNo nvarchar(50) NULL,
    TERM nvarchar(50) NULL,
    TaxType nvarchar(50) NULL,
    Message nvarchar(500) NULL
)
GO

CREATE TABLE Purchase_Body (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NOT NULL,
    Product int NULL,
    Package nvarchar(50) NULL,
    BatchNo int NULL,
    Unit int NULL,
    UnitQty decimal(18,3) NULL,
    Pricelist nvarchar(50) NULL,
    SalesRate decimal(18,3) NULL,
    MRPRate decimal(18,3) NULL,
    PurchaseRate decimal(18,3) NULL,
    UnitPurchaseRate decimal(18,3) NULL,
    Quantity decimal(18,3) NULL,
    Gross decimal(18,2) NULL,
    FreeProduct int NULL,
    FreeProductQty decimal(18,3) NULL,
    Salesman int NULL,
    DiscountRate decimal(18,3) NULL,
    DiscountAmount decimal(18,2) NULL,
    Tax int NULL,
    TaxAmount decimal(18,2) NULL,
    NetAmount decimal(18,2) NULL,
    Variance decimal(18,3) NULL,
    Weightscale nvarchar(50) NULL,
    Weight decimal(18,3) NULL,
    Inclrate decimal(18,3) NULL,
    PInclRate decimal(18,3) NULL,
    othercostrate1 decimal(18,3) NULL,
    othercostrate2 decimal(18,3) NULL,
    othercostamount1 decimal(18,2) NULL,
    othercostamount2 decimal(18,2) NULL,
    deductionrate1 decimal(18,3) NULL,
    deductionrate2 decimal(18,3) NULL,
    deductionamount1 decimal(18,2) NULL,
    deductionamount2 decimal(18,2) NULL,
    Inc_GrossRate decimal(18,3) NULL,
    Inc_GrossDiscount decimal(18,3) NULL,
    Inc_Rate decimal(18,3) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    OrderNo nvarchar(50) NULL,
    MaterialNo nvarchar(50) NULL,
    DeliveryNo nvarchar(50) NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL
)
GO

-- The vouchers kept under the table prefix PURCHASERETURN: one header row a voucher, one body row a line.
CREATE TABLE PurchaseReturn_Header (
    VNo nvarchar(50) NOT NULL,
    Account int NULL,
    Contra int NULL,
    Doctor int NULL,
    Patient int NULL,
    Salesman int NULL,
    Pricelist nvarchar(50) NULL,
    Date datetime NULL,
    BillTime nvarchar(30) NULL,
    Billingtime nvarchar(40) NULL,
    Quantity decimal(18,3) NULL,
    FreeProductQty decimal(18,3) NULL,
    TotalItems decimal(18,3) NULL,
    Tax decimal(18,2) NULL,
    Discount decimal(18,2) NULL,
    Discount1 decimal(18,2) NULL,
    PointDiscount decimal(18,2) NULL,
    PointsCustomer int NULL,
    NetAmount decimal(18,2) NULL,
    Gross decimal(18,2) NULL,
    Netcharges decimal(18,2) NULL,
    RoundedPaise decimal(18,2) NULL,
    InvoiceValue decimal(18,2) NULL,
    CashAccount int NULL,
    CashReceipt decimal(18,2) NULL,
    CashRefund decimal(18,2) NULL,
    BankAccount int NULL,
    BankReceipt decimal(18,2) NULL,
    DiscountID int NULL,
    ESTIMATEVALUE decimal(18,2) NULL,
    Status int NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL,
    TowardsVNo nvarchar(50) NULL,
    RefVNo nvarchar(50) NULL,
    RefDate nvarchar(20) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    Remarks4 nvarchar(200) NULL,
    Remarks5 nvarchar(200) NULL,
    Remarks6 nvarchar(200) NULL,
    GSTNo nvarchar(50) NULL,
    TERM nvarchar(50) NULL,
    TaxType nvarchar(50) NULL,
    Message nvarchar(500) NULL
)
GO

CREATE TABLE PurchaseReturn_Body (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NOT NULL,
    Product int NULL,
    Package nvarchar(50) NULL,
    BatchNo int NULL,
    Unit int NULL,
    UnitQty decimal(18,3) NULL,
    Pricelist nvarchar(50) NULL,
    SalesRate decimal(18,3) NULL,
    MRPRate decimal(18,3) NULL,
    PurchaseRate decimal(18,3) NULL,
    UnitPurchaseRate decimal(18,3) NULL,
    Quantity decimal(18,3) NULL,
    Gross decimal(18,2) NULL,
    FreeProduct int NULL,
    FreeProductQty decimal(18,3) NULL,
    Salesman int NULL,
    DiscountRate decimal(18,3) NULL,
    DiscountAmount decimal(18,2) NULL,
    Tax int NULL,
    TaxAmount decimal(18,2) NULL,
    NetAmount decimal(18,2) NULL,
    Variance decimal(18,3) NULL,
    Weightscale nvarchar(50) NULL,
    Weight decimal(18,3) NULL,
    Inclrate decimal(18,3) NULL,
    PInclRate decimal(18,3) NULL,
    othercostrate1 decimal(18,3) NULL,
    othercostrate2 decimal(18,3) NULL,
    othercostamount1 decimal(18,2) NULL,
    othercostamount2 decimal(18,2) NULL,
    deductionrate1 decimal(18,3) NULL,
    deductionrate2 decimal(18,3) NULL,
    deductionamount1 decimal(18,2) NULL,
    deductionamount2 decimal(18,2) NULL,
    Inc_GrossRate decimal(18,3) NULL,
    Inc_GrossDiscount decimal(18,3) NULL,
    Inc_Rate decimal(18,3) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    OrderNo nvarchar(50) NULL,
    MaterialNo nvarchar(50) NULL,
    DeliveryNo nvarchar(50) NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL
)
GO

-- The vouchers kept under the table prefix HOLD: one header row a voucher, one body row a line.
CREATE TABLE Hold_Header (
    VNo nvarchar(50) NOT NULL,
    Account int NULL,
    Contra int NULL,
    Doctor int NULL,
    Patient int NULL,
    Salesman int NULL,
    Pricelist nvarchar(50) NULL,
    Date datetime NULL,
    BillTime nvarchar(30) NULL,
    Billingtime nvarchar(40) NULL,
    Quantity decimal(18,3) NULL,
    FreeProductQty decimal(18,3) NULL,
    TotalItems decimal(18,3) NULL,
    Tax decimal(18,2) NULL,
    Discount decimal(18,2) NULL,
    Discount1 decimal(18,2) NULL,
    PointDiscount decimal(18,2) NULL,
    PointsCustomer int NULL,
    NetAmount decimal(18,2) NULL,
    Gross decimal(18,2) NULL,
    Netcharges decimal(18,2) NULL,
    RoundedPaise decimal(18,2) NULL,
    InvoiceValue decimal(18,2) NULL,
    CashAccount int NULL,
    CashReceipt decimal(18,2) NULL,
    CashRefund decimal(18,2) NULL,
    BankAccount int NULL,
    BankReceipt decimal(18,2) NULL,
    DiscountID int NULL,
    ESTIMATEVALUE decimal(18,2) NULL,
    Status int NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL,
    TowardsVNo nvarchar(50) NULL,
    RefVNo nvarchar(50) NULL,
    RefDate nvarchar(20) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    Remarks4 nvarchar(200) NULL,
    Remarks5 nvarchar(200) NULL,
    Remarks6 nvarchar(200) NULL,
    GSTNo nvarchar(50) NULL,
    TERM nvarchar(50) NULL,
    TaxType nvarchar(50) NULL,
    Message nvarchar(500) NULL
)
GO

CREATE TABLE Hold_Body (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NOT NULL,
    Product int NULL,
    Package nvarchar(50) NULL,
    BatchNo int NULL,
    Unit int NULL,
    UnitQty decimal(18,3) NULL,
    Pricelist nvarchar(50) NULL,
    SalesRate decimal(18,3) NULL,
    MRPRate decimal(18,3) NULL,
    PurchaseRate decimal(18,3) NULL,
    UnitPurchaseRate decimal(18,3) NULL,
    Quantity decimal(18,3) NULL,
    Gross decimal(18,2) NULL,
    FreeProduct int NULL,
    FreeProductQty decimal(18,3) NULL,
    Salesman int NULL,
    DiscountRate decimal(18,3) NULL,
    DiscountAmount decimal(18,2) NULL,
    Tax int NULL,
    TaxAmount decimal(18,2) NULL,
    NetAmount decimal(18,2) NULL,
    Variance decimal(18,3) NULL,
    Weightscale nvarchar(50) NULL,
    Weight decimal(18,3) NULL,
    Inclrate decimal(18,3) NULL,
    PInclRate decimal(18,3) NULL,
    othercostrate1 decimal(18,3) NULL,
    othercostrate2 decimal(18,3) NULL,
    othercostamount1 decimal(18,2) NULL,
    othercostamount2 decimal(18,2) NULL,
    deductionrate1 decimal(18,3) NULL,
    deductionrate2 decimal(18,3) NULL,
    deductionamount1 decimal(18,2) NULL,
    deductionamount2 decimal(18,2) NULL,
    Inc_GrossRate decimal(18,3) NULL,
    Inc_GrossDiscount decimal(18,3) NULL,
    Inc_Rate decimal(18,3) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    OrderNo nvarchar(50) NULL,
    MaterialNo nvarchar(50) NULL,
    DeliveryNo nvarchar(50) NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL
)
GO

-- The vouchers kept under the table prefix SALESORDER: one header row a voucher, one body row a line.
CREATE TABLE SalesOrder_Header (
    VNo nvarchar(50) NOT NULL,
    Account int NULL,
    Contra int NULL,
    Doctor int NULL,
    Patient int NULL,
    Salesman int NULL,
    Pricelist nvarchar(50) NULL,
    Date datetime NULL,
    BillTime nvarchar(30) NULL,
    Billingtime nvarchar(40) NULL,
    Quantity decimal(18,3) NULL,
    FreeProductQty decimal(18,3) NULL,
    TotalItems decimal(18,3) NULL,
    Tax decimal(18,2) NULL,
    Discount decimal(18,2) NULL,
    Discount1 decimal(18,2) NULL,
    PointDiscount decimal(18,2) NULL,
    PointsCustomer int NULL,
    NetAmount decimal(18,2) NULL,
    Gross decimal(18,2) NULL,
    Netcharges decimal(18,2) NULL,
    RoundedPaise decimal(18,2) NULL,
    InvoiceValue decimal(18,2) NULL,
    CashAccount int NULL,
    CashReceipt decimal(18,2) NULL,
    CashRefund decimal(18,2) NULL,
    BankAccount int NULL,
    BankReceipt decimal(18,2) NULL,
    DiscountID int NULL,
    ESTIMATEVALUE decimal(18,2) NULL,
    Status int NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL,
    TowardsVNo nvarchar(50) NULL,
    RefVNo nvarchar(50) NULL,
    RefDate nvarchar(20) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    Remarks4 nvarchar(200) NULL,
    Remarks5 nvarchar(200) NULL,
    Remarks6 nvarchar(200) NULL,
    GSTNo nvarchar(50) NULL,
    TERM nvarchar(50) NULL,
    TaxType nvarchar(50) NULL,
    Message nvarchar(500) NULL
)
GO

CREATE TABLE SalesOrder_Body (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NOT NULL,
    Product int NULL,
    Package nvarchar(50) NULL,
    BatchNo int NULL,
    Unit int NULL,
    UnitQty decimal(18,3) NULL,
    Pricelist nvarchar(50) NULL,
    SalesRate decimal(18,3) NULL,
    MRPRate decimal(18,3) NULL,
    PurchaseRate decimal(18,3) NULL,
    UnitPurchaseRate decimal(18,3) NULL,
    Quantity decimal(18,3) NULL,
    Gross decimal(18,2) NULL,
    FreeProduct int NULL,
    FreeProductQty decimal(18,3) NULL,
    Salesman int NULL,
    DiscountRate decimal(18,3) NULL,
    DiscountAmount decimal(18,2) NULL,
    Tax int NULL,
    TaxAmount decimal(18,2) NULL,
    NetAmount decimal(18,2) NULL,
    Variance decimal(18,3) NULL,
    Weightscale nvarchar(50) NULL,
    Weight decimal(18,3) NULL,
    Inclrate decimal(18,3) NULL,
    PInclRate decimal(18,3) NULL,
    othercostrate1 decimal(18,3) NULL,
    othercostrate2 decimal(18,3) NULL,
    othercostamount1 decimal(18,2) NULL,
    othercostamount2 decimal(18,2) NULL,
    deductionrate1 decimal(18,3) NULL,
    deductionrate2 decimal(18,3) NULL,
    deductionamount1 decimal(18,2) NULL,
    deductionamount2 decimal(18,2) NULL,
    Inc_GrossRate decimal(18,3) NULL,
    Inc_GrossDiscount decimal(18,3) NULL,
    Inc_Rate decimal(18,3) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    OrderNo nvarchar(50) NULL,
    MaterialNo nvarchar(50) NULL,
    DeliveryNo nvarchar(50) NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL
)
GO

-- The vouchers kept under the table prefix DELIVERYNOTE: one header row a voucher, one body row a line.
CREATE TABLE DeliveryNote_Header (
    VNo nvarchar(50) NOT NULL,
    Account int NULL,
    Contra int NULL,
    Doctor int NULL,
    Patient int NULL,
    Salesman int NULL,
    Pricelist nvarchar(50) NULL,
    Date datetime NULL,
    BillTime nvarchar(30) NULL,
    Billingtime nvarchar(40) NULL,
    Quantity decimal(18,3) NULL,
    FreeProductQty decimal(18,3) NULL,
    TotalItems decimal(18,3) NULL,
    Tax decimal(18,2) NULL,
    Discount decimal(18,2) NULL,
    Discount1 decimal(18,2) NULL,
    PointDiscount decimal(18,2) NULL,
    PointsCustomer int NULL,
    NetAmount decimal(18,2) NULL,
    Gross decimal(18,2) NULL,
    Netcharges decimal(18,2) NULL,
    RoundedPaise decimal(18,2) NULL,
    InvoiceValue decimal(18,2) NULL,
    CashAccount int NULL,
    CashReceipt decimal(18,2) NULL,
    CashRefund decimal(18,2) NULL,
    BankAccount int NULL,
    BankReceipt decimal(18,2) NULL,
    DiscountID int NULL,
    ESTIMATEVALUE decimal(18,2) NULL,
    Status int NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL,
    TowardsVNo nvarchar(50) NULL,
    RefVNo nvarchar(50) NULL,
    RefDate nvarchar(20) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    Remarks4 nvarchar(200) NULL,
    Remarks5 nvarchar(200) NULL,
    Remarks6 nvarchar(200) NULL,
    GSTNo nvarchar(50) NULL,
    TERM nvarchar(50) NULL,
    TaxType nvarchar(50) NULL,
    Message nvarchar(500) NULL
)
GO

CREATE TABLE DeliveryNote_Body (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NOT NULL,
    Product int NULL,
    Package nvarchar(50) NULL,
    BatchNo int NULL,
    Unit int NULL,
    UnitQty decimal(18,3) NULL,
    Pricelist nvarchar(50) NULL,
    SalesRate decimal(18,3) NULL,
    MRPRate decimal(18,3) NULL,
    PurchaseRate decimal(18,3) NULL,
    UnitPurchaseRate decimal(18,3) NULL,
    Quantity decimal(18,3) NULL,
    Gross decimal(18,2) NULL,
    FreeProduct int NULL,
    FreeProductQty decimal(18,3) NULL,
    Salesman int NULL,
    DiscountRate decimal(18,3) NULL,
    DiscountAmount decimal(18,2) NULL,
    Tax int NULL,
    TaxAmount decimal(18,2) NULL,
    NetAmount decimal(18,2) NULL,
    Variance decimal(18,3) NULL,
    Weightscale nvarchar(50) NULL,
    Weight decimal(18,3) NULL,
    Inclrate decimal(18,3) NULL,
    PInclRate decimal(18,3) NULL,
    othercostrate1 decimal(18,3) NULL,
    othercostrate2 decimal(18,3) NULL,
    othercostamount1 decimal(18,2) NULL,
    othercostamount2 decimal(18,2) NULL,
    deductionrate1 decimal(18,3) NULL,
    deductionrate2 decimal(18,3) NULL,
    deductionamount1 decimal(18,2) NULL,
    deductionamount2 decimal(18,2) NULL,
    Inc_GrossRate decimal(18,3) NULL,
    Inc_GrossDiscount decimal(18,3) NULL,
    Inc_Rate decimal(18,3) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    OrderNo nvarchar(50) NULL,
    MaterialNo nvarchar(50) NULL,
    DeliveryNo nvarchar(50) NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL
)
GO

-- The vouchers kept under the table prefix SALESDELIVERYNOTE: one header row a voucher, one body row a line.
CREATE TABLE SalesDeliveryNote_Header (
    VNo nvarchar(50) NOT NULL,
    Account int NULL,
    Contra int NULL,
    Doctor int NULL,
    Patient int NULL,
    Salesman int NULL,
    Pricelist nvarchar(50) NULL,
    Date datetime NULL,
    BillTime nvarchar(30) NULL,
    Billingtime nvarchar(40) NULL,
    Quantity decimal(18,3) NULL,
    FreeProductQty decimal(18,3) NULL,
    TotalItems decimal(18,3) NULL,
    Tax decimal(18,2) NULL,
    Discount decimal(18,2) NULL,
    Discount1 decimal(18,2) NULL,
    PointDiscount decimal(18,2) NULL,
    PointsCustomer int NULL,
    NetAmount decimal(18,2) NULL,
    Gross decimal(18,2) NULL,
    Netcharges decimal(18,2) NULL,
    RoundedPaise decimal(18,2) NULL,
    InvoiceValue decimal(18,2) NULL,
    CashAccount int NULL,
    CashReceipt decimal(18,2) NULL,
    CashRefund decimal(18,2) NULL,
    BankAccount int NULL,
    BankReceipt decimal(18,2) NULL,
    DiscountID int NULL,
    ESTIMATEVALUE decimal(18,2) NULL,
    Status int NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL,
    TowardsVNo nvarchar(50) NULL,
    RefVNo nvarchar(50) NULL,
    RefDate nvarchar(20) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    Remarks4 nvarchar(200) NULL,
    Remarks5 nvarchar(200) NULL,
    Remarks6 nvarchar(200) NULL,
    GSTNo nvarchar(50) NULL,
    TERM nvarchar(50) NULL,
    TaxType nvarchar(50) NULL,
    Message nvarchar(500) NULL
)
GO

CREATE TABLE SalesDeliveryNote_Body (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NOT NULL,
    Product int NULL,
    Package nvarchar(50) NULL,
    BatchNo int NULL,
    Unit int NULL,
    UnitQty decimal(18,3) NULL,
    Pricelist nvarchar(50) NULL,
    SalesRate decimal(18,3) NULL,
    MRPRate decimal(18,3) NULL,
    PurchaseRate decimal(18,3) NULL,
    UnitPurchaseRate decimal(18,3) NULL,
    Quantity decimal(18,3) NULL,
    Gross decimal(18,2) NULL,
    FreeProduct int NULL,
    FreeProductQty decimal(18,3) NULL,
    Salesman int NULL,
    DiscountRate decimal(18,3) NULL,
    DiscountAmount decimal(18,2) NULL,
    Tax int NULL,
    TaxAmount decimal(18,2) NULL,
    NetAmount decimal(18,2) NULL,
    Variance decimal(18,3) NULL,
    Weightscale nvarchar(50) NULL,
    Weight decimal(18,3) NULL,
    Inclrate decimal(18,3) NULL,
    PInclRate decimal(18,3) NULL,
    othercostrate1 decimal(18,3) NULL,
    othercostrate2 decimal(18,3) NULL,
    othercostamount1 decimal(18,2) NULL,
    othercostamount2 decimal(18,2) NULL,
    deductionrate1 decimal(18,3) NULL,
    deductionrate2 decimal(18,3) NULL,
    deductionamount1 decimal(18,2) NULL,
    deductionamount2 decimal(18,2) NULL,
    Inc_GrossRate decimal(18,3) NULL,
    Inc_GrossDiscount decimal(18,3) NULL,
    Inc_Rate decimal(18,3) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    OrderNo nvarchar(50) NULL,
    MaterialNo nvarchar(50) NULL,
    DeliveryNo nvarchar(50) NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL
)
GO

-- The vouchers kept under the table prefix PHYSICALSTOCK: one header row a voucher, one body row a line.
CREATE TABLE PhysicalStock_Header (
    VNo nvarchar(50) NOT NULL,
    Account int NULL,
    Contra int NULL,
    Doctor int NULL,
    Patient int NULL,
    Salesman int NULL,
    Pricelist nvarchar(50) NULL,
    Date datetime NULL,
    BillTime nvarchar(30) NULL,
    Billingtime nvarchar(40) NULL,
    Quantity decimal(18,3) NULL,
    FreeProductQty decimal(18,3) NULL,
    TotalItems decimal(18,3) NULL,
    Tax decimal(18,2) NULL,
    Discount decimal(18,2) NULL,
    Discount1 decimal(18,2) NULL,
    PointDiscount decimal(18,2) NULL,
    PointsCustomer int NULL,
    NetAmount decimal(18,2) NULL,
    Gross decimal(18,2) NULL,
    Netcharges decimal(18,2) NULL,
    RoundedPaise decimal(18,2) NULL,
    InvoiceValue decimal(18,2) NULL,
    CashAccount int NULL,
    CashReceipt decimal(18,2) NULL,
    CashRefund decimal(18,2) NULL,
    BankAccount int NULL,
    BankReceipt decimal(18,2) NULL,
    DiscountID int NULL,
    ESTIMATEVALUE decimal(18,2) NULL,
    Status int NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL,
    TowardsVNo nvarchar(50) NULL,
    RefVNo nvarchar(50) NULL,
    RefDate nvarchar(20) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    Remarks4 nvarchar(200) NULL,
    Remarks5 nvarchar(200) NULL,
    Remarks6 nvarchar(200) NULL,
    GSTNo nvarchar(50) NULL,
    TERM nvarchar(50) NULL,
    TaxType nvarchar(50) NULL,
    Message nvarchar(500) NULL
)
GO

CREATE TABLE PhysicalStock_Body (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NOT NULL,
    Product int NULL,
    Package nvarchar(50) NULL,
    BatchNo int NULL,
    Unit int NULL,
    UnitQty decimal(18,3) NULL,
    Pricelist nvarchar(50) NULL,
    SalesRate decimal(18,3) NULL,
    MRPRate decimal(18,3) NULL,
    PurchaseRate decimal(18,3) NULL,
    UnitPurchaseRate decimal(18,3) NULL,
    Quantity decimal(18,3) NULL,
    Gross decimal(18,2) NULL,
    FreeProduct int NULL,
    FreeProductQty decimal(18,3) NULL,
    Salesman int NULL,
    DiscountRate decimal(18,3) NULL,
    DiscountAmount decimal(18,2) NULL,
    Tax int NULL,
    TaxAmount decimal(18,2) NULL,
    NetAmount decimal(18,2) NULL,
    Variance decimal(18,3) NULL,
    Weightscale nvarchar(50) NULL,
    Weight decimal(18,3) NULL,
    Inclrate decimal(18,3) NULL,
    PInclRate decimal(18,3) NULL,
    othercostrate1 decimal(18,3) NULL,
    othercostrate2 decimal(18,3) NULL,
    othercostamount1 decimal(18,2) NULL,
    othercostamount2 decimal(18,2) NULL,
    deductionrate1 decimal(18,3) NULL,
    deductionrate2 decimal(18,3) NULL,
    deductionamount1 decimal(18,2) NULL,
    deductionamount2 decimal(18,2) NULL,
    Inc_GrossRate decimal(18,3) NULL,
    Inc_GrossDiscount decimal(18,3) NULL,
    Inc_Rate decimal(18,3) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    OrderNo nvarchar(50) NULL,
    MaterialNo nvarchar(50) NULL,
    DeliveryNo nvarchar(50) NULL,
    Systemname nvarchar(50) NULL,
    Username int NULL,
    Company int NULL
)
GO
-- Cash, bank, journal and bill-clearing vouchers.
CREATE TABLE Cash_Header (
    VNo nvarchar(50) NOT NULL,
    Date datetime NULL,
    Type nvarchar(50) NULL,
    Account int NULL,
    Contra int NULL,
    AccountType nvarchar(10) NULL,
    NetAmount decimal(18,2) NULL,
    Remarks nvarchar(200) NULL,
    Username int NULL,
    Company int NULL
)
GO

CREATE TABLE Cash_Body (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NOT NULL,
    Date datetime NULL,
    Type nvarchar(50) NULL,
    TowardsVNo nvarchar(50) NULL,
    Account int NULL,
    Contra int NULL,
    AccountType nvarchar(10) NULL,
    Amount decimal(18,2) NULL,
    NetAmount decimal(18,2) NULL,
    Bank nvarchar(100) NULL,
    ChequeNo nvarchar(50) NULL,
    CollectionDate nvarchar(20) NULL,
    Comment1 nvarchar(200) NULL,
    Comment2 nvarchar(200) NULL,
    Comment3 nvarchar(200) NULL,
    Billingtime nvarchar(40) NULL,
    Username int NULL,
    Company int NULL
)
GO

-- Extra charges of a voucher (freight, packing ...), added to or taken from its amount.
CREATE TABLE Netcharges_Body (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NOT NULL,
    Contra int NULL,
    Account int NULL,
    Type nvarchar(20) NULL,
    Debit decimal(18,2) NULL,
    Credit decimal(18,2) NULL,
    Amount decimal(18,2) NULL,
    Remarks1 nvarchar(200) NULL,
    Remarks2 nvarchar(200) NULL,
    Remarks3 nvarchar(200) NULL,
    Remarks4 nvarchar(200) NULL,
    Remarks5 nvarchar(200) NULL,
    Remarks6 nvarchar(200) NULL,
    Date datetime NULL
)
GO

-- Loyalty points given (Credit) and spent (Debit) by a points customer.
CREATE TABLE PointsIssue (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NULL,
    Date datetime NULL,
    PointsCustomer int NULL,
    Type nvarchar(20) NULL,
    Credit decimal(18,2) NULL,
    Debit decimal(18,2) NULL,
    Amount decimal(18,2) NULL,
    Comments nvarchar(200) NULL
)
GO

-- The bills that a purchase return is set against.
CREATE TABLE ReturnBillAdjustment_Body (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NULL,
    Account int NULL,
    TowardsVNo nvarchar(50) NULL,
    Amount decimal(18,2) NULL,
    Type nvarchar(50) NULL,
    Mode nvarchar(20) NULL,
    Date datetime NULL
)
GO

-- Production vouchers: the products made and the raw materials used.
CREATE TABLE Production_Header (
    VNo nvarchar(50) NOT NULL,
    Date datetime NULL,
    Username int NULL,
    Company int NULL,
    Account int NULL,
    InvoiceValue decimal(18,2) NULL
)
GO

CREATE TABLE Production_Body (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NOT NULL,
    Product int NULL,
    BatchNo int NULL,
    Unit int NULL,
    UnitQty decimal(18,3) NULL,
    Package nvarchar(50) NULL,
    Quantity decimal(18,3) NULL,
    SalesRate decimal(18,3) NULL,
    PurchaseRate decimal(18,3) NULL,
    MRPRate decimal(18,3) NULL,
    NetAmount decimal(18,2) NULL
)
GO

CREATE TABLE Rawmaterial_Body (
    ID int IDENTITY(1,1) PRIMARY KEY,
    VNo nvarchar(50) NOT NULL,
    Product int NULL,
    BatchNo int NULL,
    Unit int NULL,
    UnitQty decimal(18,3) NULL,
    Package nvarchar(50) NULL,
    Quantity decimal(18,3) NULL,
    SalesRate decimal(18,3) NULL,
    PurchaseRate decimal(18,3) NULL,
    MRPRate decimal(18,3) NULL,
    NetAmount decimal(18,2) NULL
)
GO

-- Accounts: parties, cash, banks, salesmen, taxes and the groups they sit under.
CREATE TABLE Master_Account (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Name nvarchar(100) NOT NULL,
    FullName nvarchar(200) NULL,
    Address1 nvarchar(200) NULL,
    City nvarchar(100) NULL,
    Phone1 nvarchar(50) NULL,
    AccountType int NULL,
    Parent nvarchar(100) NULL,
    Root nvarchar(100) NULL,
    LineSNo int NULL,
    IsGroup bit NULL,
    Balance decimal(18,2) NULL,
    TaxRate decimal(18,3) NULL,
    CreditLimit decimal(18,2) NULL,
    PartyType nvarchar(50) NULL,
    PRICELIST nvarchar(50) NULL,
    DISCOUNT decimal(18,3) NULL,
    Duedays int NULL,
    PointsCredit decimal(18,2) NULL,
    EmployeeID nvarchar(50) NULL
)
GO

CREATE TABLE Master_User (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Name nvarchar(100) NOT NULL,
    Password nvarchar(100) NULL,
    UserType nvarchar(50) NULL
)
GO

CREATE TABLE Master_Company (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Name nvarchar(100) NOT NULL
)
GO

CREATE TABLE Master_Unit (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Name nvarchar(50) NOT NULL
)
GO

CREATE TABLE Master_Location (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Name nvarchar(100) NOT NULL
)
GO

CREATE TABLE Master_Size (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Name nvarchar(100) NOT NULL
)
GO

CREATE TABLE Master_Style (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Name nvarchar(100) NOT NULL
)
GO

CREATE TABLE Master_Color (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Name nvarchar(100) NOT NULL
)
GO

CREATE TABLE Master_Pattern (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Name nvarchar(100) NOT NULL
)
GO

CREATE TABLE Master_Benefit (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Name nvarchar(100) NOT NULL,
    Description1 nvarchar(200) NULL,
    Description2 nvarchar(200) NULL,
    Description3 nvarchar(200) NULL
)
GO

-- Products (and the groups, IsGroup, they sit under).
CREATE TABLE Master_Product (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Name nvarchar(200) NOT NULL,
    ShortName nvarchar(50) NULL,
    Parent nvarchar(200) NULL,
    Description nvarchar(200) NULL,
    Package nvarchar(50) NULL,
    Barcode nvarchar(50) NULL,
    Code nvarchar(50) NULL,
    Quantity decimal(18,3) NULL,
    DefaultQty decimal(18,3) NULL,
    DiscountRate decimal(18,3) NULL,
    MRP decimal(18,3) NULL,
    SalesRate decimal(18,3) NULL,
    SalesRate1 decimal(18,3) NULL,
    SalesRate2 decimal(18,3) NULL,
    SalesRate3 decimal(18,3) NULL,
    PurchaseRate decimal(18,3) NULL,
    Tax int NULL,
    DefaultUnit int NULL,
    BenefitName int NULL,
    Location int NULL,
    Company int NULL,
    Batch int NULL,
    Weightscale int NULL,
    InclRate decimal(18,3) NULL,
    PInclRate decimal(18,3) NULL,
    IsGroup bit NULL,
    Username int NULL
)
GO

-- The units a product is sold in: Qty base units at these rates. ProductName holds the product's ID.
CREATE TABLE Master_Pricelist (
    ID int IDENTITY(1,1) PRIMARY KEY,
    ProductName int NOT NULL,
    Unit int NULL,
    Qty decimal(18,3) NULL,
    Type nvarchar(20) NULL,
    SalesRate decimal(18,3) NULL,
    SalesRate1 decimal(18,3) NULL,
    SalesRate2 decimal(18,3) NULL,
    SalesRate3 decimal(18,3) NULL,
    PurchaseRate decimal(18,3) NULL,
    MRPRate decimal(18,3) NULL,
    DiscountRate decimal(18,3) NULL,
    Freeproduct int NULL,
    Freeproductqty decimal(18,3) NULL
)
GO

-- Batches of a product, each with its own rates, stock and expiry.
CREATE TABLE Master_BatchList (
    ID int IDENTITY(1,1) PRIMARY KEY,
    Product int NOT NULL,
    BatchNo nvarchar(50) NULL,
    Package nvarchar(50) NULL,
    Code nvarchar(50) NULL,
    BWeight nvarchar(50) NULL,
    BDescription nvarchar(200) NULL,
    Comment1 nvarchar(200) NULL,
    Comment2 nvarchar(200) NULL,
    Comment3 nvarchar(200) NULL,
    Discount decimal(18,3) NULL,
    MRP decimal(18,3) NULL,
    SalesRate decimal(18,3) NULL,
    SalesRate1 decimal(18,3) NULL,
    SalesRate2 decimal(18,3) NULL,
    SalesRate3 decimal(18,3) NULL,
    PurchaseRate decimal(18,3) NULL,
    FreeProduct int NULL,
    FreeProductQty decimal(18,3) NULL,
    Quantity decimal(18,3) NULL,
    STax int NULL,
    Size int NULL,
    Style int NULL,
    Color int NULL,
    Pattern int NULL,
    Companyname int NULL,
    ExpiryDate datetime NULL,
    StopSales int NULL,
    SPLInclRate decimal(18,3) NULL
)
GO

-- The stock in hand (Master_Product.Quantity, or Master_BatchList.Quantity for a line of a batch),
-- kept by the lines of the vouchers that move goods; the screens update a voucher by deleting its
-- lines and saving them again. A line moves UnitQty, its quantity in the product's base unit, of
-- its batch, or of its product when it has none, and its free goods (FreeProductQty) of the free
-- product: a purchase or a sales return adds them, a sale or a purchase return takes them away,
-- and a deleted line undoes what it did.
CREATE TRIGGER dbo.Purchase_Body_Stock ON Purchase_Body AFTER INSERT, DELETE AS
UPDATE P SET Quantity = ISNULL(P.Quantity, 0) + M.Qty FROM Master_Product P JOIN (SELECT ID, SUM(ISNULL(Qty, 0)) AS Qty FROM (
    SELECT Product AS ID, UnitQty AS Qty FROM inserted WHERE ISNULL(BatchNo, 0) = 0 UNION ALL SELECT FreeProduct, FreeProductQty FROM inserted
    UNION ALL SELECT Product, -UnitQty FROM deleted WHERE ISNULL(BatchNo, 0) = 0 UNION ALL SELECT FreeProduct, -FreeProductQty FROM deleted) L GROUP BY ID) M ON M.ID = P.ID
UPDATE B SET Quantity = ISNULL(B.Quantity, 0) + M.Qty FROM Master_BatchList B JOIN (SELECT ID, SUM(ISNULL(Qty, 0)) AS Qty FROM (
    SELECT BatchNo AS ID, UnitQty AS Qty FROM inserted UNION ALL SELECT BatchNo, -UnitQty FROM deleted) L GROUP BY ID) M ON M.ID = B.ID
GO

CREATE TRIGGER dbo.SalesReturn_Body_Stock ON SalesReturn_Body AFTER INSERT, DELETE AS
UPDATE P SET Quantity = ISNULL(P.Quantity, 0) + M.Qty FROM Master_Product P JOIN (SELECT ID, SUM(ISNULL(Qty, 0)) AS Qty FROM (
    SELECT Product AS ID, UnitQty AS Qty FROM inserted WHERE ISNULL(BatchNo, 0) = 0 UNION ALL SELECT FreeProduct, FreeProductQty FROM inserted
    UNION ALL SELECT Product, -UnitQty FROM deleted WHERE ISNULL(BatchNo, 0) = 0 UNION ALL SELECT FreeProduct, -FreeProductQty FROM deleted) L GROUP BY ID) M ON M.ID = P.ID
UPDATE B SET Quantity = ISNULL(B.Quantity, 0) + M.Qty FROM Master_BatchList B JOIN (SELECT ID, SUM(ISNULL(Qty, 0)) AS Qty FROM (
    SELECT BatchNo AS ID, UnitQty AS Qty FROM inserted UNION ALL SELECT BatchNo, -UnitQty FROM deleted) L GROUP BY ID) M ON M.ID = B.ID
GO

CREATE TRIGGER dbo.Sales_Body_Stock ON Sales_Body AFTER INSERT, DELETE AS
UPDATE P SET Quantity = ISNULL(P.Quantity, 0) - M.Qty FROM Master_Product P JOIN (SELECT ID, SUM(ISNULL(Qty, 0)) AS Qty FROM (
    SELECT Product AS ID, UnitQty AS Qty FROM inserted WHERE ISNULL(BatchNo, 0) = 0 UNION ALL SELECT FreeProduct, FreeProductQty FROM inserted
    UNION ALL SELECT Product, -UnitQty FROM deleted WHERE ISNULL(BatchNo, 0) = 0 UNION ALL SELECT FreeProduct, -FreeProductQty FROM deleted) L GROUP BY ID) M ON M.ID = P.ID
UPDATE B SET Quantity = ISNULL(B.Quantity, 0) - M.Qty FROM Master_BatchList B JOIN (SELECT ID, SUM(ISNULL(Qty, 0)) AS Qty FROM (
    SELECT BatchNo AS ID, UnitQty AS Qty FROM inserted UNION ALL SELECT BatchNo, -UnitQty FROM deleted) L GROUP BY ID) M ON M.ID = B.ID
GO

CREATE TRIGGER dbo.PurchaseReturn_Body_Stock ON PurchaseReturn_Body AFTER INSERT, DELETE AS
UPDATE P SET Quantity = ISNULL(P.Quantity, 0) - M.Qty FROM Master_Product P JOIN (SELECT ID, SUM(ISNULL(Qty, 0)) AS Qty FROM (
    SELECT Product AS ID, UnitQty AS Qty FROM inserted WHERE ISNULL(BatchNo, 0) = 0 UNION ALL SELECT FreeProduct, FreeProductQty FROM inserted
    UNION ALL SELECT Product, -UnitQty FROM deleted WHERE ISNULL(BatchNo, 0) = 0 UNION ALL SELECT FreeProduct, -FreeProductQty FROM deleted) L GROUP BY ID) M ON M.ID = P.ID
UPDATE B SET Quantity = ISNULL(B.Quantity, 0) - M.Qty FROM Master_BatchList B JOIN (SELECT ID, SUM(ISNULL(Qty, 0)) AS Qty FROM (
    SELECT BatchNo AS ID, UnitQty AS Qty FROM inserted UNION ALL SELECT BatchNo, -UnitQty FROM deleted) L GROUP BY ID) M ON M.ID = B.ID
GO

-- A stock count sets the stock: a saved line of the physical stock voucher makes its UnitQty the
-- stock of its batch, or of its product when it has none.
CREATE TRIGGER dbo.PhysicalStock_Body_Stock ON PhysicalStock_Body AFTER INSERT AS
UPDATE P SET Quantity = M.Qty FROM Master_Product P JOIN (SELECT Product, SUM(ISNULL(UnitQty, 0)) AS Qty FROM inserted WHERE ISNULL(BatchNo, 0) = 0 GROUP BY Product) M ON M.Product = P.ID
UPDATE B SET Quantity = M.Qty FROM Master_BatchList B JOIN (SELECT BatchNo, SUM(ISNULL(UnitQty, 0)) AS Qty FROM inserted GROUP BY BatchNo) M ON M.BatchNo = B.ID
GO

-- Grid and header layouts of the voucher screens, saved by their template buttons.
CREATE TABLE GridAdjustment (
    ID int IDENTITY(1,1) PRIMARY KEY,
    GridName nvarchar(100) NOT NULL,
    Field nvarchar(100) NOT NULL,
    Width int NULL,
    LabelName nvarchar(100) NULL,
    Visiblity bit NULL,
    Display_at int NULL,
    Readonlyfield bit NULL
)
GO

CREATE TABLE HeaderAdjustment (
    ID int IDENTITY(1,1) PRIMARY KEY,
    HeaderName nvarchar(100) NOT NULL,
    Field nvarchar(100) NOT NULL,
    LabelName nvarchar(100) NULL,
    Width int NULL,
    LabelWidth int NULL,
    Visiblity bit NULL
)
GO

-- Switches read directly by the screens.
CREATE TABLE General_Settings (
    Description nvarchar(100) NOT NULL,
    Value1 int NULL
)
GO

-- The options that the main window loads into GENERAL_OPTIONS_1..4, one value column each.
CREATE TABLE General_Options (
    Description nvarchar(100) NOT NULL,
    Value1 nvarchar(500) NULL,
    Value2 nvarchar(500) NULL,
    Value3 nvarchar(500) NULL,
    Value4 nvarchar(500) NULL
)
GO

-- The prefix of each voucher type's numbers: PREFIX-1, PREFIX-2 ...
CREATE TABLE Voucher_Series (
    Type nvarchar(100) NOT NULL,
    Prefix nvarchar(20) NOT NULL
)
GO

-- The print layout of each voucher type, kept by the print-layout window (CUI_Voucher). Margins
-- and paper size in hundredths of an inch.
CREATE TABLE Print_Layout (
    BillFor nvarchar(100) NOT NULL,
    BillID nvarchar(50) NULL,
    BillName nvarchar(100) NULL,
    MarginLeft int NULL,
    MarginTop int NULL,
    MarginRight int NULL,
    MarginBottom int NULL,
    SetDefault bit NULL,
    PageType nvarchar(20) NULL,
    PageRows nvarchar(10) NULL,
    PaperWidth int NULL,
    PaperHeight int NULL,
    PaperName nvarchar(100) NULL,
    PrinterName nvarchar(200) NULL,
    TableList nvarchar(100) NULL,
    BaseTable nvarchar(100) NULL,
    BaseField nvarchar(100) NULL,
    Zoom nvarchar(10) NULL,
    PrintCondition nvarchar(500) NULL
)
GO

-- The digits of a text, e.g. of a voucher number.
CREATE FUNCTION dbo.RemoveChar (@Text nvarchar(100))
RETURNS nvarchar(100)
AS
BEGIN
    WHILE PATINDEX('%[^0-9]%', @Text) > 0
        SET @Text = STUFF(@Text, PATINDEX('%[^0-9]%', @Text), 1, '')
    RETURN @Text
END
GO

-- Every bill with what it came to (InvoiceValue), what was paid against it (Paid: the cash taken
-- with the bill, then the clearing receipts' lines) and what is still open (Balance). Debit bills
-- are owed to us (sales, Process 1), Credit bills are owed by us (purchases, Process 6). A clearing
-- line (Cash_Body with TowardsVNo, Comment3 the bill's Mode) holds the party as its Account on a
-- Debit bill and as its Contra on a Credit bill, the counter account on the other side; it is
-- listed under the party, so the bill's rows and its clearings sum to what is still open.
CREATE VIEW Balancevoucher AS
SELECT 'Debit' AS Mode, VNo, Account, Contra, ISNULL(InvoiceValue, 0) AS InvoiceValue, ISNULL(CashReceipt, 0) AS Paid,
       ISNULL(InvoiceValue, 0) - ISNULL(CashReceipt, 0) AS Balance, Date, 1 AS Process
FROM Sales_Header
UNION ALL
SELECT 'Credit', VNo, Account, Contra, ISNULL(InvoiceValue, 0), ISNULL(CashReceipt, 0),
       ISNULL(InvoiceValue, 0) - ISNULL(CashReceipt, 0), Date, 6
FROM Purchase_Header
UNION ALL
SELECT ISNULL(Comment3, 'Debit'), TowardsVNo, CASE WHEN Comment3 = 'Credit' THEN Contra ELSE Account END,
       CASE WHEN Comment3 = 'Credit' THEN Account ELSE Contra END, 0, ISNULL(Amount, 0), 0 - ISNULL(Amount, 0), Date, 2
FROM Cash_Body
WHERE ISNULL(TowardsVNo, '') <> ''
GO

-- Every debit and credit to an account, one row an entry. A cash, bank or journal voucher posts
-- its lines only; its header (its own account, its cash or bank account, the lines' total) posts
-- nothing more. A line with AccountType '+' debits its Account and credits its Contra (the lines
-- of MASTER_CASH: a receipt debits the cash, a payment the party, the TYPE column DEBIT); any other
-- line credits its Account and debits its Contra (the TYPE CREDIT, and the bill-clearing lines,
-- whose Account is the cash when they pay a purchase bill). A sales bill debits its party with its
-- value and a purchase bill credits it; the cash recorded on a bill (CashReceipt) pays against it
-- through its CashAccount, as Balancevoucher counts it paid. A return goes the other way round from
-- its bill: a sales return credits its party with its value and a purchase return debits it, and
-- the cash recorded on it (CashReceipt) is paid back through its CashAccount.
CREATE VIEW AccountLedger AS
SELECT Account, CASE WHEN AccountType = '+' THEN ISNULL(Amount, 0) ELSE 0 END AS Debit,
       CASE WHEN AccountType = '+' THEN 0 ELSE ISNULL(Amount, 0) END AS Credit
FROM Cash_Body
UNION ALL
SELECT Contra, CASE WHEN AccountType = '+' THEN 0 ELSE ISNULL(Amount, 0) END,
       CASE WHEN AccountType = '+' THEN ISNULL(Amount, 0) ELSE 0 END
FROM Cash_Body
UNION ALL
SELECT Account, ISNULL(InvoiceValue, 0), ISNULL(CashReceipt, 0) FROM Sales_Header
UNION ALL
SELECT CashAccount, ISNULL(CashReceipt, 0), 0 FROM Sales_Header WHERE CashAccount IS NOT NULL
UNION ALL
SELECT Account, ISNULL(CashReceipt, 0), ISNULL(InvoiceValue, 0) FROM Purchase_Header
UNION ALL
SELECT CashAccount, 0, ISNULL(CashReceipt, 0) FROM Purchase_Header WHERE CashAccount IS NOT NULL
UNION ALL
SELECT Account, ISNULL(CashReceipt, 0), ISNULL(InvoiceValue, 0) FROM SalesReturn_Header
UNION ALL
SELECT CashAccount, 0, ISNULL(CashReceipt, 0) FROM SalesReturn_Header WHERE CashAccount IS NOT NULL
UNION ALL
SELECT Account, ISNULL(InvoiceValue, 0), ISNULL(CashReceipt, 0) FROM PurchaseReturn_Header
UNION ALL
SELECT CashAccount, ISNULL(CashReceipt, 0), 0 FROM PurchaseReturn_Header WHERE CashAccount IS NOT NULL
GO

-- The balance of each account, one row an account: its debits and its credits summed.
CREATE VIEW S_B_AccountLedger AS
SELECT Account, SUM(Debit) AS Debit, SUM(Credit) AS Credit FROM AccountLedger GROUP BY Account
GO

-- The quantity of each sales order or delivery note line not yet billed.
CREATE VIEW Orderreport AS
SELECT ob.ID, ob.VNo, ISNULL(ob.Quantity, 0) - ISNULL((SELECT SUM(sb.Quantity) FROM Sales_Body sb WHERE sb.OrderNo = ob.VNo AND sb.Product = ob.Product), 0) AS Quantity
FROM SalesOrder_Body ob
UNION ALL
SELECT db.ID, db.VNo, ISNULL(db.Quantity, 0) - ISNULL((SELECT SUM(sb.Quantity) FROM Sales_Body sb WHERE sb.DeliveryNo = db.VNo AND sb.Product = db.Product), 0)
FROM DeliveryNote_Body db
GO

-- The quantities of products on sales orders and delivery notes, by voucher, product and batch.
CREATE VIEW Sales_OrderReceipt AS
SELECT VNo, Product, BatchNo, SUM(Quantity) AS Quantity FROM SalesOrder_Body GROUP BY VNo, Product, BatchNo
UNION ALL
SELECT VNo, Product, BatchNo, SUM(Quantity) FROM DeliveryNote_Body GROUP BY VNo, Product, BatchNo
GO
-- The rows the program needs before it can do anything.
INSERT INTO Master_User (Name, Password, UserType) VALUES ('ADMIN', 'ADMIN', 'ADMIN');
INSERT INTO Master_Company (Name) VALUES ('CYNETRA');
INSERT INTO Master_Unit (Name) VALUES ('NOS');
GO

-- The accounts the screens look up by type or by name.
INSERT INTO Master_Account (Name, FullName, AccountType, IsGroup, Root, EmployeeID) VALUES ('CASH', 'CASH', 1, 'False', 'cash', 'OWN');
INSERT INTO Master_Account (Name, FullName, AccountType, IsGroup, Root) VALUES ('CREDITCASHIER', 'CREDIT CASHIER', 3, 'False', 'customer');
INSERT INTO Master_Account (Name, FullName, AccountType, IsGroup, Root) VALUES ('OPENINGBALANCE', 'OPENING BALANCE', 410, 'False', 'capital');
INSERT INTO Master_Account (Name, FullName, AccountType, IsGroup, Root) VALUES ('CREDITCARD', 'CREDIT CARD', 5, 'False', 'bank');
INSERT INTO Master_Account (Name, FullName, AccountType, IsGroup, Root) VALUES ('DISCOUNT', 'DISCOUNT', 16, 'False', 'expense');
INSERT INTO Master_Account (Name, FullName, AccountType, IsGroup, Root, TaxRate) VALUES ('TAX 0%', 'TAX 0%', 50, 'False', 'tax', 0);
GO

-- The voucher number series.
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('BILLAMOUNT_31', 'BC');
GO

-- Switches read directly by the screens.
INSERT INTO General_Settings (Description, Value1) VALUES ('BENEFIT_SEARCH', 0);
INSERT INTO General_Settings (Description, Value1) VALUES ('ZEROQTY', 0);
GO

-- The options of GENERAL_OPTIONS_1..4 with their defaults.
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('Allow_Edit_Sales', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('ALLOW_NEW_SALES_VOUCHER_EDIT_MODE', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('ALTERNATEBARCODE', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('BARCODESEARCH', 'BARCODE', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('Cash_Split_VNO_Based', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('CLASS_INCH_FEET_ADJUSTMENT_CALCULATION', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('CODE', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('CREDIT_ALLOW', '1', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('DATESEARCH', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('DISABLE_SEARCH_EXCEPT_ADMIN', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('DISCOUNT1TYPE', 'GROSSVAT', 'MANUAL', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('DISCOUNT2TYPE', 'GROSSVAT', 'MANUAL', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('DISCOUNT3TYPE', 'GROSSVAT', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('DISCOUNT2_FROM_MRP_INCL', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('EDITCOMPANYUSER', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('EXPIRYPRODUCT', 'ALLOW', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('GRIDBODYFONT', 'Microsoft Sans Serif,9,0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('GRIDHEADERFONT', 'Microsoft Sans Serif,9,1', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('GRID_ROW_HEIGHT', '22', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('MEDICAL', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('MEDICAL_PRESCRIPTION_SALES', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('MULTIUSER_BILLING', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('NEGATIVESTOCK', 'ALLOW', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('NETAMOUNT_ADJUST_QTY', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('NEWBILL_PRICELIST_CHANGE', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('NO_NEED_SALES_CASHRECEIPT', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('ONEDAY_CASH', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('PACKQTY', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('Petrolbunk', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('POINTS', '0', '100', '1', 'SPOTPOINTDISCOUNT');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('POINTSDISCOUNT', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('PRICELIST_COUNT', '3', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('PRINTKEY', 'F8', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('PURCHASECASHDIALOG', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('PurchaseRateLessThanSalesrate', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('PURCHASEZEROQTY', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('PURCHASE_EST_NETAMOUNT', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('PURCHASE_MANUAL_VNO', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('PURDISCOUNT1TYPE', 'GROSSVAT', 'MANUAL', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('PURDISCOUNT2TYPE', 'GROSSVAT', 'MANUAL', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('PURDISCOUNT3TYPE', 'GROSSVAT', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('SALESBARCODEDOWN', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('SALESCASHDIALOG', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('SALESSUMMARYWIDTH', '300', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('Sales_Attendar_Must_Enter', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('Sales_Barcode_Search_Visible', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('SALES_THREAD_SLEEP', '0', '0', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('SEPARATE_ROW_UNIT', '', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('SET_DISABLE_SEARCH_ONLY_CASHIER', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('SET_DISABLE_USERDATE_CHANGE_ONLY_CASHIER', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('SET_DISABLE_USERDISCOUNT_ONLY_CASHIER', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('SET_ENABLE_QTY_ONLY_CASHIER', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('SET_ENABLE_QTY_ONLY_CASHIER_SALES_HEADER', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('SUPERDISCOUNT', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('TEXTILES', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('TOPSEARCH', '50', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('UNSET_INCLRATE_PURCHASEFORM', '0', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('VATTYPE', 'GROSS', '', '', '');
INSERT INTO General_Options (Description, Value1, Value2, Value3, Value4) VALUES ('WEIGHTSCALE', '0', '', '', '');
GO

-- MASTER_CASHCLEAR, MASTER_BILLCLEAR, MASTER_AGENCYCLEAR (bill clearing): the grid layout of the
-- voucher type each is opened with from the main window. Their numbers come from the series
-- BILLAMOUNT_31 and their counter account is the first cash account (CASH).
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES
('CASHCLEAR', 'Description', 250, 'Bill', 'True', 0), ('CASHCLEAR', 'MODE', 60, 'Mode', 'True', 1), ('CASHCLEAR', 'VNO', 80, 'VNo', 'True', 2), ('CASHCLEAR', 'AMOUNT', 90, 'Amount', 'True', 3),
('CASHCLEAR', 'PAID', 90, 'Paid', 'True', 4), ('CASHCLEAR', 'Netamount', 90, 'Cash Receipt', 'True', 5), ('CASHCLEAR', 'BALANCE', 90, 'Balance', 'True', 6), ('CASHCLEAR', 'COMMENT1', 150, 'Comments', 'True', 7),
('BILLCLEAR', 'Description', 250, 'Bill', 'True', 0), ('BILLCLEAR', 'MODE', 60, 'Mode', 'True', 1), ('BILLCLEAR', 'VNO', 80, 'VNo', 'True', 2), ('BILLCLEAR', 'AMOUNT', 90, 'Amount', 'True', 3),
('BILLCLEAR', 'PAID', 90, 'Paid', 'True', 4), ('BILLCLEAR', 'Netamount', 90, 'Cash Receipt', 'True', 5), ('BILLCLEAR', 'BALANCE', 90, 'Balance', 'True', 6), ('BILLCLEAR', 'COMMENT1', 150, 'Comments', 'True', 7),
('AGENCYCLEAR', 'Description', 250, 'Bill', 'True', 0), ('AGENCYCLEAR', 'MODE', 60, 'Mode', 'True', 1), ('AGENCYCLEAR', 'VNO', 80, 'VNo', 'True', 2), ('AGENCYCLEAR', 'AMOUNT', 90, 'Amount', 'True', 3),
('AGENCYCLEAR', 'PAID', 90, 'Paid', 'True', 4), ('AGENCYCLEAR', 'Netamount', 90, 'Cash Receipt', 'True', 5), ('AGENCYCLEAR', 'BALANCE', 90, 'Balance', 'True', 6), ('AGENCYCLEAR', 'COMMENT1', 150, 'Comments', 'True', 7);
GO

-- MASTER_AGENCYCASHCLEAR (agency clearing by cash and by bank): the grid layouts of its two
-- voucher types.
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES
('AGENCYCASHCLEAR', 'Description', 250, 'Bill', 'True', 0), ('AGENCYCASHCLEAR', 'MODE', 60, 'Mode', 'True', 1), ('AGENCYCASHCLEAR', 'VNO', 80, 'VNo', 'True', 2), ('AGENCYCASHCLEAR', 'AMOUNT', 90, 'Amount', 'True', 3),
('AGENCYCASHCLEAR', 'PAID', 90, 'Paid', 'True', 4), ('AGENCYCASHCLEAR', 'Netamount', 90, 'Receipt', 'True', 5), ('AGENCYCASHCLEAR', 'BALANCE', 90, 'Balance', 'True', 6), ('AGENCYCASHCLEAR', 'COMMENT1', 150, 'Comments', 'True', 7),
('AGENCYBANKCLEAR', 'Description', 250, 'Bill', 'True', 0), ('AGENCYBANKCLEAR', 'MODE', 60, 'Mode', 'True', 1), ('AGENCYBANKCLEAR', 'VNO', 80, 'VNo', 'True', 2), ('AGENCYBANKCLEAR', 'AMOUNT', 90, 'Amount', 'True', 3),
('AGENCYBANKCLEAR', 'PAID', 90, 'Paid', 'True', 4), ('AGENCYBANKCLEAR', 'Netamount', 90, 'Receipt', 'True', 5), ('AGENCYBANKCLEAR', 'BALANCE', 90, 'Balance', 'True', 6), ('AGENCYBANKCLEAR', 'COMMENT1', 150, 'Comments', 'True', 7);

-- MASTER_CASH (cash and bank vouchers, opened from MAINFORM's Cash and bank menu, one entry a
-- kind): the number series of each kind, the hidden header accounts of the journal (type 407) and
-- of the opening balances (type 410, the OPENINGBALANCE account their lines post against), and
-- the grid columns each kind shows.
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('CASHRECEIPT', 'CR');
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('BANKRECEIPT', 'BR');
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('CASHPAYMENT', 'CP');
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('BANKPAYMENT', 'BP');
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('CREDITNOTE', 'CN');
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('DEBITNOTE', 'DN');
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('JOURNALENTRY', 'JE');
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('CREDITBALANCE', 'CB');
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('DEBITBALANCE', 'DB');
INSERT INTO Master_Account (Name, FullName, AccountType, IsGroup, Root) VALUES ('JOURNAL', 'JOURNAL', 407, 'False', 'capital');
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES
    ('CASHRECEIPT', 'CONTRA', 200, 'Received from', 'True', 0), ('CASHRECEIPT', 'AMOUNT', 80, 'Receipt', 'True', 1),
    ('CASHRECEIPT', 'COMMENT1', 150, 'Narration', 'True', 2), ('CASHRECEIPT', 'OPENINGBALANCEAMT', 80, 'Opening', 'True', 3),
    ('CASHRECEIPT', 'Balanceamt', 80, 'Balance', 'True', 4),
    ('BANKRECEIPT', 'CONTRA', 200, 'Received from', 'True', 0), ('BANKRECEIPT', 'AMOUNT', 80, 'Receipt', 'True', 1),
    ('BANKRECEIPT', 'CHEQUENO', 80, 'Cheque no', 'True', 2), ('BANKRECEIPT', 'BANK', 100, 'Bank', 'True', 3),
    ('BANKRECEIPT', 'COLLECTIONDATE', 80, 'Cheque date', 'True', 4), ('BANKRECEIPT', 'COMMENT1', 150, 'Narration', 'True', 5),
    ('BANKRECEIPT', 'OPENINGBALANCEAMT', 80, 'Opening', 'True', 6), ('BANKRECEIPT', 'Balanceamt', 80, 'Balance', 'True', 7),
    ('CASHPAYMENT', 'ACCOUNT', 200, 'Paid to', 'True', 0), ('CASHPAYMENT', 'AMOUNT', 80, 'Payment', 'True', 1),
    ('CASHPAYMENT', 'COMMENT1', 150, 'Narration', 'True', 2), ('CASHPAYMENT', 'OPENINGBALANCEAMT', 80, 'Opening', 'True', 3),
    ('CASHPAYMENT', 'Balanceamt', 80, 'Balance', 'True', 4),
    ('BANKPAYMENT', 'ACCOUNT', 200, 'Paid to', 'True', 0), ('BANKPAYMENT', 'AMOUNT', 80, 'Payment', 'True', 1),
    ('BANKPAYMENT', 'CHEQUENO', 80, 'Cheque no', 'True', 2), ('BANKPAYMENT', 'COLLECTIONDATE', 80, 'Cheque date', 'True', 3),
    ('BANKPAYMENT', 'COMMENT1', 150, 'Narration', 'True', 4), ('BANKPAYMENT', 'OPENINGBALANCEAMT', 80, 'Opening', 'True', 5),
    ('BANKPAYMENT', 'Balanceamt', 80, 'Balance', 'True', 6),
    ('CREDITNOTE', 'CONTRA', 200, 'Party', 'True', 0), ('CREDITNOTE', 'AMOUNT', 80, 'Amount', 'True', 1),
    ('CREDITNOTE', 'COMMENT1', 200, 'Narration', 'True', 2),
    ('DEBITNOTE', 'ACCOUNT', 200, 'Party', 'True', 0), ('DEBITNOTE', 'AMOUNT', 80, 'Amount', 'True', 1),
    ('DEBITNOTE', 'COMMENT1', 200, 'Narration', 'True', 2),
    ('JOURNALENTRY', 'TYPE', 60, 'Debit/Credit', 'True', 0), ('JOURNALENTRY', 'ACCOUNT', 150, 'Account', 'True', 1),
    ('JOURNALENTRY', 'CONTRA', 150, 'Contra', 'True', 2), ('JOURNALENTRY', 'AMOUNT', 80, 'Amount', 'True', 3),
    ('JOURNALENTRY', 'COMMENT1', 150, 'Narration', 'True', 4),
    ('CREDITBALANCE', 'CONTRA', 200, 'Party', 'True', 0), ('CREDITBALANCE', 'AMOUNT', 80, 'Credit balance', 'True', 1),
    ('CREDITBALANCE', 'OPENINGBALANCEAMT', 80, 'Before', 'True', 2), ('CREDITBALANCE', 'Balanceamt', 80, 'Balance', 'True', 3),
    ('DEBITBALANCE', 'ACCOUNT', 200, 'Party', 'True', 0), ('DEBITBALANCE', 'AMOUNT', 80, 'Debit balance', 'True', 1),
    ('DEBITBALANCE', 'OPENINGBALANCEAMT', 80, 'Before', 'True', 2), ('DEBITBALANCE', 'Balanceamt', 80, 'Balance', 'True', 3);
GO

-- MASTER_SALES_SUPERMART (supermarket counter bill): the number series of its voucher type
-- SUPERMART, the sales account its bills are made against (Contra), and the grid columns it shows.
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('SUPERMART', 'SM');
INSERT INTO Master_Account (Name, FullName, IsGroup, Root) VALUES ('SALES', 'SALES', 'False', 'income');
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SUPERMART', 'Product', 250, 'PRODUCT', 'True', 0);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SUPERMART', 'BatchNO', 80, 'BATCH', 'True', 1);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SUPERMART', 'Unit', 50, 'UNIT', 'True', 2);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SUPERMART', 'Quantity', 60, 'QTY', 'True', 3);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SUPERMART', 'SalesRate', 70, 'RATE', 'True', 4);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SUPERMART', 'MRPRate', 70, 'MRP', 'True', 5);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SUPERMART', 'DiscountRate', 50, 'DISC%', 'True', 6);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SUPERMART', 'TAXAmount', 60, 'TAX', 'True', 7);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SUPERMART', 'NetAmount', 80, 'NETAMOUNT', 'True', 8);
GO

-- MASTER_SALES_RETAIL_SMARTAGENT (menu Sales > Smart retail bill / return): the number series of
-- its two voucher types, the grid columns each shows, and the price list (STANDARD) the bill
-- starts on for the accounts that name none.
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('SALES_SMARTRETAIL', 'RB');
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('SALESRETURN_SMARTRETAIL', 'RR');
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALES_SMARTRETAIL', 'Barcode', 90, 'Barcode', 'True', 0);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALES_SMARTRETAIL', 'Product', 200, 'Product', 'True', 1);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALES_SMARTRETAIL', 'BatchNO', 70, 'Batch', 'True', 2);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALES_SMARTRETAIL', 'Unit', 60, 'Unit', 'True', 3);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALES_SMARTRETAIL', 'Quantity', 60, 'Qty', 'True', 4);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALES_SMARTRETAIL', 'SalesRate', 70, 'Rate', 'True', 5);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALES_SMARTRETAIL', 'Inclrate', 70, 'Incl.Rate', 'True', 6);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALES_SMARTRETAIL', 'MRPRate', 60, 'MRP', 'True', 7);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALES_SMARTRETAIL', 'DiscountRate', 50, 'Disc %', 'True', 8);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALES_SMARTRETAIL', 'Weightscale', 60, 'Scale', 'True', 9);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALES_SMARTRETAIL', 'Weight', 60, 'Weight', 'True', 10);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALES_SMARTRETAIL', 'TAX', 70, 'Tax', 'True', 11);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALES_SMARTRETAIL', 'TAXAmount', 60, 'Tax Amt', 'True', 12);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALES_SMARTRETAIL', 'NetAmount', 80, 'Amount', 'True', 13);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALESRETURN_SMARTRETAIL', 'Barcode', 90, 'Barcode', 'True', 0);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALESRETURN_SMARTRETAIL', 'Product', 200, 'Product', 'True', 1);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALESRETURN_SMARTRETAIL', 'BatchNO', 70, 'Batch', 'True', 2);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALESRETURN_SMARTRETAIL', 'Unit', 60, 'Unit', 'True', 3);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALESRETURN_SMARTRETAIL', 'Quantity', 60, 'Qty', 'True', 4);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALESRETURN_SMARTRETAIL', 'SalesRate', 70, 'Rate', 'True', 5);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALESRETURN_SMARTRETAIL', 'Inclrate', 70, 'Incl.Rate', 'True', 6);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALESRETURN_SMARTRETAIL', 'MRPRate', 60, 'MRP', 'True', 7);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALESRETURN_SMARTRETAIL', 'DiscountRate', 50, 'Disc %', 'True', 8);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALESRETURN_SMARTRETAIL', 'Weightscale', 60, 'Scale', 'True', 9);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALESRETURN_SMARTRETAIL', 'Weight', 60, 'Weight', 'True', 10);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALESRETURN_SMARTRETAIL', 'TAX', 70, 'Tax', 'True', 11);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALESRETURN_SMARTRETAIL', 'TAXAmount', 60, 'Tax Amt', 'True', 12);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('SALESRETURN_SMARTRETAIL', 'NetAmount', 80, 'Amount', 'True', 13);
UPDATE Master_Account SET PRICELIST = 'STANDARD' WHERE PRICELIST IS NULL;
GO

-- Master_Physicalstock (stock count, voucher type PHYSICALSTOCK): its number series, its grid
-- layout, and the layout of the batch picker (MASTER_BATCH) it opens.
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('PHYSICALSTOCK', 'PS');
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('PHYSICALSTOCK', 'Barcode', 90, 'BARCODE', 'True', 0);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('PHYSICALSTOCK', 'Product', 200, 'PRODUCT', 'True', 1);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('PHYSICALSTOCK', 'BatchNO', 80, 'BATCH', 'True', 2);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('PHYSICALSTOCK', 'Unit', 60, 'UNIT', 'True', 3);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('PHYSICALSTOCK', 'Quantity', 60, 'QTY', 'True', 4);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('PHYSICALSTOCK', 'Weightscale', 60, 'WEIGHT SCALE', 'True', 5);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('PHYSICALSTOCK', 'Weight', 60, 'WEIGHT', 'True', 6);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('PHYSICALSTOCK', 'BALANCEQTY', 60, 'BALANCE', 'True', 7);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('PHYSICALSTOCK', 'PurchaseRate', 70, 'P.RATE', 'True', 8);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('PHYSICALSTOCK', 'SalesRate', 70, 'RATE', 'True', 9);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('PHYSICALSTOCK', 'MRPRate', 70, 'MRP', 'True', 10);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('PHYSICALSTOCK', 'TAX', 70, 'TAX', 'True', 11);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('PHYSICALSTOCK', 'NetAmount', 80, 'NETAMOUNT', 'True', 12);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('MASTERBATCH_PURCHASE', 'BatchNo', 100, 'BATCH', 'True', 0);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('MASTERBATCH_PURCHASE', 'PurchaseRate', 80, 'P.RATE', 'True', 1);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES ('MASTERBATCH_PURCHASE', 'Stock', 70, 'STOCK', 'True', 2);
GO

-- Master_Purchase_SUPERMART (supermarket purchase and purchase return, voucher types PURCHASE and
-- PURCHASERETURN): their number series, the accounts of those names as contra, their grid layouts
-- (SM_ + type).
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('PURCHASE', 'PI');
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('PURCHASERETURN', 'PR');
INSERT INTO Master_Account (Name, FullName, IsGroup, Root) VALUES ('PURCHASE', 'PURCHASE', 'False', 'expense');
INSERT INTO Master_Account (Name, FullName, IsGroup, Root) VALUES ('PURCHASERETURN', 'PURCHASE RETURN', 'False', 'expense');
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES
    ('SM_PURCHASE', 'Product', 200, 'PRODUCT', 'True', 0),
    ('SM_PURCHASE', 'BatchNO', 80, 'BATCH', 'True', 1),
    ('SM_PURCHASE', 'Unit', 60, 'UNIT', 'True', 2),
    ('SM_PURCHASE', 'Quantity', 60, 'QTY', 'True', 3),
    ('SM_PURCHASE', 'Weightscale', 60, 'WEIGHT SCALE', 'True', 4),
    ('SM_PURCHASE', 'PurchaseRate', 70, 'P.RATE', 'True', 5),
    ('SM_PURCHASE', 'SalesRate', 70, 'RATE', 'True', 6),
    ('SM_PURCHASE', 'MRPRate', 70, 'MRP', 'True', 7),
    ('SM_PURCHASE', 'DiscountRate', 50, 'DISC%', 'True', 8),
    ('SM_PURCHASE', 'DiscountAmount', 60, 'DISC', 'True', 9),
    ('SM_PURCHASE', 'TAX', 70, 'TAX', 'True', 10),
    ('SM_PURCHASE', 'TAXAmount', 60, 'TAX AMT', 'True', 11),
    ('SM_PURCHASE', 'Inclrate', 70, 'INCL.RATE', 'True', 12),
    ('SM_PURCHASE', 'NetAmount', 80, 'NETAMOUNT', 'True', 13);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES
    ('SM_PURCHASERETURN', 'Product', 200, 'PRODUCT', 'True', 0),
    ('SM_PURCHASERETURN', 'BatchNO', 80, 'BATCH', 'True', 1),
    ('SM_PURCHASERETURN', 'Unit', 60, 'UNIT', 'True', 2),
    ('SM_PURCHASERETURN', 'Quantity', 60, 'QTY', 'True', 3),
    ('SM_PURCHASERETURN', 'Weightscale', 60, 'WEIGHT SCALE', 'True', 4),
    ('SM_PURCHASERETURN', 'PurchaseRate', 70, 'P.RATE', 'True', 5),
    ('SM_PURCHASERETURN', 'SalesRate', 70, 'RATE', 'True', 6),
    ('SM_PURCHASERETURN', 'MRPRate', 70, 'MRP', 'True', 7),
    ('SM_PURCHASERETURN', 'DiscountRate', 50, 'DISC%', 'True', 8),
    ('SM_PURCHASERETURN', 'DiscountAmount', 60, 'DISC', 'True', 9),
    ('SM_PURCHASERETURN', 'TAX', 70, 'TAX', 'True', 10),
    ('SM_PURCHASERETURN', 'TAXAmount', 60, 'TAX AMT', 'True', 11),
    ('SM_PURCHASERETURN', 'Inclrate', 70, 'INCL.RATE', 'True', 12),
    ('SM_PURCHASERETURN', 'NetAmount', 80, 'NETAMOUNT', 'True', 13);
GO

-- MASTER_SALES_SMARTAGENT (menu Sales > Smart agent bill / return): the number series of its two
-- voucher types (SALES_SMARTAGENT, SALESRETURN_SMARTAGENT) and the grid columns each shows.
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('SALES_SMARTAGENT', 'SA');
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('SALESRETURN_SMARTAGENT', 'SAR');
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES
    ('SALES_SMARTAGENT', 'Barcode', 90, 'Barcode', 'True', 0),
    ('SALES_SMARTAGENT', 'Groupname', 80, 'Group', 'True', 1),
    ('SALES_SMARTAGENT', 'Product', 200, 'Product', 'True', 2),
    ('SALES_SMARTAGENT', 'BatchNO', 70, 'Batch', 'True', 3),
    ('SALES_SMARTAGENT', 'Unit', 60, 'Unit', 'True', 4),
    ('SALES_SMARTAGENT', 'Quantity', 60, 'Qty', 'True', 5),
    ('SALES_SMARTAGENT', 'SalesRate', 70, 'Rate', 'True', 6),
    ('SALES_SMARTAGENT', 'Inclrate', 70, 'Incl.Rate', 'True', 7),
    ('SALES_SMARTAGENT', 'MRPRate', 60, 'MRP', 'True', 8),
    ('SALES_SMARTAGENT', 'DiscountRate', 50, 'Disc %', 'True', 9),
    ('SALES_SMARTAGENT', 'FreeProduct', 90, 'Free', 'True', 10),
    ('SALES_SMARTAGENT', 'FreeProductQty', 50, 'Free Qty', 'True', 11),
    ('SALES_SMARTAGENT', 'Weightscale', 60, 'Scale', 'True', 12),
    ('SALES_SMARTAGENT', 'Weight', 60, 'Weight', 'True', 13),
    ('SALES_SMARTAGENT', 'TAX', 70, 'Tax', 'True', 14),
    ('SALES_SMARTAGENT', 'TAXAmount', 60, 'Tax Amt', 'True', 15),
    ('SALES_SMARTAGENT', 'Salesman', 80, 'Salesman', 'True', 16),
    ('SALES_SMARTAGENT', 'NetAmount', 80, 'Amount', 'True', 17);
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at) VALUES
    ('SALESRETURN_SMARTAGENT', 'Barcode', 90, 'Barcode', 'True', 0),
    ('SALESRETURN_SMARTAGENT', 'Groupname', 80, 'Group', 'True', 1),
    ('SALESRETURN_SMARTAGENT', 'Product', 200, 'Product', 'True', 2),
    ('SALESRETURN_SMARTAGENT', 'BatchNO', 70, 'Batch', 'True', 3),
    ('SALESRETURN_SMARTAGENT', 'Unit', 60, 'Unit', 'True', 4),
    ('SALESRETURN_SMARTAGENT', 'Quantity', 60, 'Qty', 'True', 5),
    ('SALESRETURN_SMARTAGENT', 'SalesRate', 70, 'Rate', 'True', 6),
    ('SALESRETURN_SMARTAGENT', 'Inclrate', 70, 'Incl.Rate', 'True', 7),
    ('SALESRETURN_SMARTAGENT', 'MRPRate', 60, 'MRP', 'True', 8),
    ('SALESRETURN_SMARTAGENT', 'DiscountRate', 50, 'Disc %', 'True', 9),
    ('SALESRETURN_SMARTAGENT', 'FreeProduct', 90, 'Free', 'True', 10),
    ('SALESRETURN_SMARTAGENT', 'FreeProductQty', 50, 'Free Qty', 'True', 11),
    ('SALESRETURN_SMARTAGENT', 'Weightscale', 60, 'Scale', 'True', 12),
    ('SALESRETURN_SMARTAGENT', 'Weight', 60, 'Weight', 'True', 13),
    ('SALESRETURN_SMARTAGENT', 'TAX', 70, 'Tax', 'True', 14),
    ('SALESRETURN_SMARTAGENT', 'TAXAmount', 60, 'Tax Amt', 'True', 15),
    ('SALESRETURN_SMARTAGENT', 'Salesman', 80, 'Salesman', 'True', 16),
    ('SALESRETURN_SMARTAGENT', 'NetAmount', 80, 'Amount', 'True', 17);
GO

-- Master_Purchase (purchase voucher and purchase return voucher, voucher types PURCHASE and
-- PURCHASERETURN, whose series and contra accounts are above): their grid layouts.
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at)
SELECT T.GridName, F.Field, F.Width, F.LabelName, 'True', F.Display_at
FROM (VALUES ('PURCHASE'), ('PURCHASERETURN')) AS T (GridName)
CROSS JOIN (VALUES ('Barcode', 90, 'BARCODE', 0), ('Product', 200, 'PRODUCT', 1), ('BatchNO', 80, 'BATCH', 2),
    ('Unit', 60, 'UNIT', 3), ('Quantity', 60, 'QTY', 4), ('FreeProduct', 120, 'FREE', 5), ('FreeProductQty', 50, 'F.QTY', 6),
    ('PurchaseRate', 70, 'P.RATE', 7), ('SalesRate', 70, 'RATE', 8), ('MRPRate', 70, 'MRP', 9), ('DiscountRate', 50, 'DISC%', 10),
    ('DiscountAmount', 60, 'DISC', 11), ('TAX', 70, 'TAX', 12), ('TAXAmount', 60, 'TAX AMT', 13), ('NetAmount', 80, 'NETAMOUNT', 14)) AS F (Field, Width, LabelName, Display_at);
GO

-- MASTER_SALES_RETAIL (menu Sales > Retail bill): the number series of its voucher type
-- SALES_RETAIL and the grid columns it shows. Each Display_at is the column's own place in the
-- designer's grid, as Template saves it: Mono's grid sets a column moved onto another's place
-- before or after that one in no set order.
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('SALES_RETAIL', 'RT');
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at)
SELECT 'SALES_RETAIL', F.Field, F.Width, F.LabelName, 'True', F.Display_at
FROM (VALUES ('Barcode', 90, 'BARCODE', 3), ('Groupname', 80, 'GROUP', 5), ('Product', 200, 'PRODUCT', 6), ('BatchNO', 70, 'BATCH', 7),
    ('Unit', 60, 'UNIT', 8), ('Quantity', 60, 'QTY', 9), ('SalesRate', 70, 'RATE', 16), ('Inclrate', 70, 'INCL.RATE', 17), ('MRPRate', 60, 'MRP', 18),
    ('FreeProduct', 90, 'FREE', 20), ('FreeProductQty', 50, 'F.QTY', 21), ('DiscountRate', 50, 'DISC%', 22), ('Weight', 60, 'WEIGHT', 26),
    ('Weightscale', 60, 'SCALE', 29), ('TAX', 70, 'TAX', 40), ('TAXAmount', 60, 'TAX AMT', 41), ('NetAmount', 80, 'NETAMOUNT', 42),
    ('Salesman', 80, 'SALESMAN', 43)) AS F (Field, Width, LabelName, Display_at);
GO

-- Master_Sales (menu Sales > General sales bill / return, voucher types SALES_BILL and
-- SALESRETURN_BILL): their number series, the account SALESRETURN as the returns' contra (SALES,
-- the bills', is above), a salesman for the bill's salesman, the grid columns each shows, and
-- their header layout, which hides the pharmacy's doctor and patient.
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('SALES_BILL', 'SB');
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('SALESRETURN_BILL', 'SR');
INSERT INTO Master_Account (Name, FullName, IsGroup, Root) VALUES ('SALESRETURN', 'SALES RETURN', 'False', 'income');
INSERT INTO Master_Account (Name, FullName, AccountType, IsGroup, Root) VALUES ('COUNTER', 'COUNTER SALES', 6, 'False', 'salesman');
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at)
SELECT T.GridName, F.Field, F.Width, F.LabelName, 'True', F.Display_at
FROM (VALUES ('SALES_BILL'), ('SALESRETURN_BILL')) AS T (GridName)
CROSS JOIN (VALUES ('Product', 200, 'PRODUCT', 0), ('BatchNO', 80, 'BATCH', 1), ('Unit', 60, 'UNIT', 2), ('Quantity', 60, 'QTY', 3),
    ('SalesRate', 70, 'RATE', 4), ('MRPRate', 70, 'MRP', 5), ('DiscountRate', 50, 'DISC%', 6), ('DiscountAmount', 60, 'DISC', 7),
    ('TAX', 70, 'TAX', 8), ('TAXAmount', 60, 'TAX AMT', 9), ('NetAmount', 80, 'NETAMOUNT', 10), ('Salesman', 80, 'SALESMAN', 11), ('OrderDeliveryVNo', 80, 'ORDER NO', 12)) AS F (Field, Width, LabelName, Display_at);
INSERT INTO HeaderAdjustment (HeaderName, Field, Width, Visiblity, LabelName, LabelWidth)
SELECT T.HeaderName, F.Field, F.Width, 'False', F.LabelName, F.LabelWidth
FROM (VALUES ('SALES_BILL'), ('SALESRETURN_BILL')) AS T (HeaderName)
CROSS JOIN (VALUES ('TDoctor', 185, 'Doctor', 63), ('TPatient', 200, 'Patient', 74)) AS F (Field, Width, LabelName, LabelWidth);
GO

-- MASTER_INVENTORY (menu Sales > Inventory sales voucher / return voucher, voucher types
-- SALES_INVENTORY and SALESRETURN_INVENTORY on the tables SALES and SALESRETURN): their number
-- series (their returns are made against the account SALESRETURN above), their grid
-- layouts, and a header layout that hides the doctor and the patient (a header lookup that shows
-- must be filled before a voucher saves).
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('SALES_INVENTORY', 'IS');
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('SALESRETURN_INVENTORY', 'ISR');
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at)
SELECT T.GridName, F.Field, F.Width, F.LabelName, 'True', F.Display_at
FROM (VALUES ('SALES_INVENTORY'), ('SALESRETURN_INVENTORY')) AS T (GridName)
CROSS JOIN (VALUES ('Product', 200, 'PRODUCT', 0), ('BatchNO', 80, 'BATCH', 1), ('Unit', 60, 'UNIT', 2), ('Quantity', 60, 'QTY', 3),
    ('SalesRate', 70, 'RATE', 4), ('Inclrate', 70, 'INCL.RATE', 5), ('MRPRate', 70, 'MRP', 6), ('DiscountRate', 50, 'DISC%', 7),
    ('FreeProduct', 100, 'FREE', 8), ('FreeProductQty', 50, 'F.QTY', 9), ('TAX', 70, 'TAX', 10), ('TAXAmount', 60, 'TAX AMT', 11),
    ('Salesman', 90, 'SALESMAN', 12), ('NetAmount', 80, 'NETAMOUNT', 13)) AS F (Field, Width, LabelName, Display_at);
INSERT INTO HeaderAdjustment (HeaderName, Field, Width, Visiblity, LabelName, LabelWidth)
SELECT T.HeaderName, F.Field, F.Width, 'False', F.LabelName, F.LabelWidth
FROM (VALUES ('SALES_INVENTORY'), ('SALESRETURN_INVENTORY')) AS T (HeaderName)
CROSS JOIN (VALUES ('TDoctor', 185, 'Doctor', 63), ('TPatient', 200, 'Patient', 74)) AS F (Field, Width, LabelName, LabelWidth);
GO

-- MASTER_SALES_AGENCY (menu Sales > Agency sales bill, voucher type SALES_AGENCY on the table
-- SALES): its number series, and the grid columns of the inventory sales voucher above, which it
-- shares. Its bills go against the cash account or a credit customer, with the first
-- agent/discount account (type 16, DISCOUNT above).
INSERT INTO Voucher_Series (Type, Prefix) VALUES ('SALES_AGENCY', 'AG');
INSERT INTO GridAdjustment (GridName, Field, Width, LabelName, Visiblity, Display_at)
SELECT 'SALES_AGENCY', Field, Width, LabelName, Visiblity, Display_at FROM GridAdjustment WHERE GridName = 'SALES_INVENTORY';
GO
