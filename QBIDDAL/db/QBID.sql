-- QBID database: tables, stored procedures and the seed rows the program needs.
-- Plain T-SQL for a new, empty database. Batches are separated by lines holding only GO.
-- Text columns follow the SqlDbType of the code: VarChar columns are varchar (the database
-- collation is a Chinese code-page 950 one), the NVarChar columns of QBF120 and QBF130 are
-- nvarchar. Amounts are whole numbers (the code sends them as Int), kept as decimal(18,0).
-- Comment lines stand only at the start of a batch, never inside a procedure body.

-- QBF100: customer ranks
CREATE TABLE QBF100 (
    RankNo varchar(16) NOT NULL,
    RankName varchar(20) NOT NULL,
    PRIMARY KEY (RankNo)
)
GO

-- QBF110: customers
CREATE TABLE QBF110 (
    CustomerID varchar(16) NOT NULL,
    CustomerName varchar(20) NOT NULL,
    FM varchar(1) NOT NULL DEFAULT ('0'),
    Email varchar(100) NULL DEFAULT (''),
    TEL1 varchar(20) NULL DEFAULT (''),
    TEL2 varchar(20) NULL DEFAULT (''),
    Mobile varchar(10) NULL DEFAULT (''),
    Address1 varchar(100) NULL DEFAULT (''),
    Address2 varchar(100) NULL DEFAULT (''),
    Fax varchar(20) NULL DEFAULT (''),
    RankNo varchar(1) NOT NULL DEFAULT ('4'),
    Notes varchar(50) NULL DEFAULT (''),
    PRIMARY KEY (CustomerID)
)
GO

-- QBF120: suppliers
CREATE TABLE QBF120 (
    SupplierID nvarchar(10) NOT NULL,
    SupplierName nvarchar(20) NOT NULL,
    Email nvarchar(100) NULL DEFAULT (''),
    TEL1 nvarchar(20) NULL DEFAULT (''),
    TEL2 nvarchar(20) NULL DEFAULT (''),
    Mobile nvarchar(10) NULL DEFAULT (''),
    Address1 nvarchar(100) NULL DEFAULT (''),
    Address2 nvarchar(100) NULL DEFAULT (''),
    Fax nvarchar(20) NULL DEFAULT (''),
    Notes nvarchar(50) NULL DEFAULT (''),
    PRIMARY KEY (SupplierID)
)
GO

-- QBF130: auction sites
CREATE TABLE QBF130 (
    SiteNo nvarchar(1) NOT NULL,
    SiteName nvarchar(20) NOT NULL,
    Notes nvarchar(50) NULL DEFAULT (''),
    PRIMARY KEY (SiteNo)
)
GO

-- QBF140: miscellaneous expenses. ExpenseType 0 advertising, 1 other. IsShare 1 once shared.
CREATE TABLE QBF140 (
    ExNo int IDENTITY(1,1) NOT NULL,
    ExpenseName varchar(20) NOT NULL,
    ExpenseType varchar(1) NOT NULL DEFAULT ('0'),
    ExpenseDate datetime NOT NULL,
    AMT decimal(18,0) NOT NULL DEFAULT (0),
    IsShare bit NOT NULL DEFAULT (0),
    Notes text NULL,
    PRIMARY KEY (ExNo)
)
GO

-- QBF200: product categories
CREATE TABLE QBF200 (
    CategoryNo varchar(10) NOT NULL,
    CategoryName varchar(100) NOT NULL,
    Notes varchar(50) NULL DEFAULT (''),
    PRIMARY KEY (CategoryNo)
)
GO

-- QBF210: brands
CREATE TABLE QBF210 (
    BrandNo varchar(10) NOT NULL,
    BrandName varchar(100) NOT NULL,
    Notes varchar(50) NULL DEFAULT (''),
    PRIMARY KEY (BrandNo)
)
GO

-- QBF220: products
CREATE TABLE QBF220 (
    ItemNo varchar(20) NOT NULL,
    ItemName varchar(100) NOT NULL,
    ItemSize varchar(50) NULL DEFAULT (''),
    Unit varchar(10) NULL DEFAULT (''),
    CategoryNo varchar(10) NULL,
    BrandNo varchar(10) NULL,
    SalePrice decimal(18,0) NOT NULL DEFAULT (0),
    SupplierID varchar(10) NULL,
    IsShowImage bit NOT NULL DEFAULT (0),
    Description varchar(2000) NULL DEFAULT (''),
    Notes varchar(50) NULL DEFAULT (''),
    PRIMARY KEY (ItemNo)
)
GO

-- QBF240: sales bills. BillState 0 open, 1 contacted, 2 paid not sent, 3 sent not paid,
-- 4 paid and sent, 5 finished, 6 given up. PayMode, BillAppraise, CustAppraise hold combo indexes.
CREATE TABLE QBF240 (
    BillNo varchar(12) NOT NULL,
    BillDate datetime NOT NULL,
    CustomerID varchar(16) NULL,
    PayMode varchar(1) NOT NULL DEFAULT ('0'),
    PayData varchar(2000) NULL DEFAULT (''),
    BillState varchar(1) NOT NULL DEFAULT ('0'),
    ContactDate datetime NULL,
    ReceiveDate datetime NULL,
    SendDate datetime NULL,
    FinishDate datetime NULL,
    rName varchar(20) NULL DEFAULT (''),
    rAddress varchar(100) NULL DEFAULT (''),
    rTel varchar(20) NULL DEFAULT (''),
    rMobile varchar(10) NULL DEFAULT (''),
    rEmail varchar(50) NULL DEFAULT (''),
    SumFreight decimal(18,0) NOT NULL DEFAULT (0),
    ForBuyer bit NOT NULL DEFAULT (1),
    SumSaleAMT decimal(18,0) NOT NULL DEFAULT (0),
    SumAMT decimal(18,0) NOT NULL DEFAULT (0),
    BillAppraise varchar(1) NULL DEFAULT ('1'),
    Description varchar(200) NULL DEFAULT (''),
    CustAppraise varchar(1) NULL DEFAULT ('1'),
    CustComment varchar(200) NULL DEFAULT (''),
    ARAMT decimal(18,0) NOT NULL DEFAULT (0),
    Notes varchar(2000) NULL DEFAULT (''),
    IsFirstTran bit NOT NULL DEFAULT (0),
    SiteNo varchar(1) NOT NULL DEFAULT ('1'),
    FreightMode varchar(1000) NULL DEFAULT (''),
    PRIMARY KEY (BillNo)
)
GO

-- QBF250: sales bill lines
CREATE TABLE QBF250 (
    BillNo varchar(12) NOT NULL,
    SEQ int NOT NULL,
    ItemNo varchar(20) NOT NULL,
    Price decimal(18,0) NOT NULL DEFAULT (0),
    QTY int NOT NULL DEFAULT (0),
    SaleAMT decimal(18,0) NOT NULL DEFAULT (0),
    Freight decimal(18,0) NOT NULL DEFAULT (0),
    ADExpense decimal(18,0) NOT NULL DEFAULT (0),
    OtherExpense decimal(18,0) NOT NULL DEFAULT (0),
    StockCost decimal(18,0) NOT NULL DEFAULT (0),
    CostAMT decimal(18,0) NOT NULL DEFAULT (0),
    ProfitAMT decimal(18,0) NOT NULL DEFAULT (0),
    LotNo varchar(15) NULL DEFAULT (''),
    Notes varchar(50) NULL DEFAULT (''),
    PRIMARY KEY (BillNo, SEQ),
    FOREIGN KEY (BillNo) REFERENCES QBF240 (BillNo) ON UPDATE CASCADE
)
GO

-- QBF260: purchases
CREATE TABLE QBF260 (
    PurchaseNo varchar(12) NOT NULL,
    PurchaseDate datetime NOT NULL,
    SupplierID varchar(10) NULL,
    PurchaseAMT decimal(18,0) NOT NULL DEFAULT (0),
    Fees decimal(18,0) NOT NULL DEFAULT (0),
    PaymentAMT decimal(18,0) NOT NULL DEFAULT (0),
    APAMT decimal(18,0) NOT NULL DEFAULT (0),
    Notes varchar(50) NULL DEFAULT (''),
    PRIMARY KEY (PurchaseNo)
)
GO

-- QBF270: purchase lines, each one a stock lot
CREATE TABLE QBF270 (
    PurchaseNo varchar(12) NOT NULL,
    SEQ int NOT NULL,
    ItemNo varchar(20) NOT NULL,
    Price decimal(18,0) NOT NULL DEFAULT (0),
    QTY int NOT NULL DEFAULT (0),
    AMT decimal(18,0) NOT NULL DEFAULT (0),
    CostAMT decimal(18,0) NOT NULL DEFAULT (0),
    LotNo varchar(15) NULL DEFAULT (''),
    SaleQTY int NOT NULL DEFAULT (0),
    Notes varchar(50) NULL DEFAULT (''),
    PRIMARY KEY (PurchaseNo, SEQ),
    FOREIGN KEY (PurchaseNo) REFERENCES QBF260 (PurchaseNo) ON UPDATE CASCADE
)
GO

-- A purchase line's lot number, when it is saved without one: its purchase number and its SEQ in three
-- digits (20310405001 + 002). The bill lines' lot picker and sp_GetLotPurchase look lots up by it.
-- A lot's SaleQTY is the quantity of the bill lines that name it.
CREATE TRIGGER trQBF270LotNo ON QBF270 AFTER INSERT, UPDATE
AS
SET NOCOUNT ON;
UPDATE QBF270 SET LotNo = PurchaseNo + '' + SUBSTRING(CONVERT(varchar(4), 1000 + SEQ), 2, 3)
WHERE ISNULL(LotNo, '') = '';
UPDATE QBF270 SET SaleQTY = ISNULL((SELECT SUM(b.QTY) FROM QBF250 b WHERE b.LotNo = QBF270.LotNo), 0);
GO

-- A bill line added, changed or deleted keeps the SaleQTY of the lots.
CREATE TRIGGER trQBF250SaleQTY ON QBF250 AFTER INSERT, UPDATE, DELETE
AS
SET NOCOUNT ON;
UPDATE QBF270 SET SaleQTY = ISNULL((SELECT SUM(b.QTY) FROM QBF250 b WHERE b.LotNo = QBF270.LotNo), 0);
GO

-- QBF340: auction listings
CREATE TABLE QBF340 (
    SiteNo varchar(1) NOT NULL DEFAULT ('1'),
    BidNo varchar(12) NOT NULL,
    ItemNo varchar(20) NOT NULL,
    Days int NOT NULL DEFAULT (10),
    StartDate datetime NOT NULL,
    EndDate datetime NOT NULL,
    StartPrice decimal(18,0) NOT NULL DEFAULT (0),
    BidQTY int NOT NULL DEFAULT (0),
    Notes varchar(50) NULL DEFAULT (''),
    SumEndQTY int NOT NULL DEFAULT (0),
    SumEndAMT decimal(18,0) NOT NULL DEFAULT (0),
    PRIMARY KEY (BidNo)
)
GO

-- QBF350: winning bids of a listing. BillNo is set once the win is turned into a bill.
CREATE TABLE QBF350 (
    BidNo varchar(12) NOT NULL,
    SEQ int NOT NULL,
    CustomerID varchar(16) NOT NULL,
    QTY int NOT NULL DEFAULT (1),
    EndPrice decimal(18,0) NOT NULL DEFAULT (0),
    EndAMT decimal(18,0) NOT NULL DEFAULT (0),
    BillNo varchar(12) NULL DEFAULT (''),
    Notes varchar(100) NULL DEFAULT (''),
    PRIMARY KEY (BidNo, SEQ),
    FOREIGN KEY (BidNo) REFERENCES QBF340 (BidNo) ON UPDATE CASCADE
)
GO

-- QBF560: sales returns
CREATE TABLE QBF560 (
    BackNo varchar(12) NOT NULL,
    BackDate datetime NOT NULL,
    CustomerID varchar(16) NULL,
    SumAMT decimal(18,0) NOT NULL DEFAULT (0),
    Notes varchar(2000) NULL DEFAULT (''),
    PRIMARY KEY (BackNo)
)
GO

-- QBF570: sales return lines
CREATE TABLE QBF570 (
    BackNo varchar(12) NOT NULL,
    SEQ int NOT NULL,
    ItemNo varchar(20) NOT NULL,
    QTY int NOT NULL DEFAULT (0),
    AMT decimal(18,0) NOT NULL DEFAULT (0),
    BillLotNo varchar(15) NULL DEFAULT (''),
    Notes varchar(100) NULL DEFAULT (''),
    PRIMARY KEY (BackNo, SEQ),
    FOREIGN KEY (BackNo) REFERENCES QBF560 (BackNo) ON UPDATE CASCADE
)
GO

-- QBFImage: product pictures. SEQ is numbered by the table and is unique on its own.
CREATE TABLE QBFImage (
    ItemNo varchar(20) NOT NULL,
    SEQ int IDENTITY(1,1) NOT NULL,
    Image varbinary(max) NULL,
    ImagePath varchar(100) NULL DEFAULT (''),
    Description text NULL,
    SaveImage bit NOT NULL DEFAULT (1),
    FileName varchar(5) NULL DEFAULT (''),
    PRIMARY KEY (SEQ)
)
GO

-- QBFPar: named settings
CREATE TABLE QBFPar (
    ParName varchar(20) NOT NULL,
    ParValue nvarchar(2000) NULL DEFAULT (''),
    PRIMARY KEY (ParName)
)
GO

-- DorneVexNews: vendor news copied from the news service. News_Closed 1 once closed.
CREATE TABLE DorneVexNews (
    News_ID int NOT NULL,
    News_Date datetime NULL,
    News_Description varchar(500) NULL,
    News_LinkUrl varchar(100) NULL,
    News_LinkType varchar(2) NULL,
    News_Closed bit NOT NULL DEFAULT (0),
    PRIMARY KEY (News_ID)
)
GO

-- QBFAuth: logins checked by sp_CheckAuth and changed by sp_UpdateAuth
CREATE TABLE QBFAuth (
    UserID varchar(10) NOT NULL,
    UserPassword varchar(10) NOT NULL,
    PRIMARY KEY (UserID)
)
GO

-- QBFMenu: one row per screen, ClassName is the namespace-qualified class the main window opens
CREATE TABLE QBFMenu (
    MenuID int NOT NULL,
    MenuGroup nvarchar(20) NOT NULL,
    Caption nvarchar(40) NOT NULL,
    ClassName varchar(100) NOT NULL,
    PRIMARY KEY (MenuID)
)
GO

-- QBFRemind: caption of each daily reminder, RemindNo 0 to 9 is switched by QBFPar chkR1 to chkR10
CREATE TABLE QBFRemind (
    RemindNo varchar(2) NOT NULL,
    Caption nvarchar(50) NOT NULL,
    PRIMARY KEY (RemindNo)
)
GO

-- Menu rows for the main window
CREATE PROCEDURE sp_GetMenu
AS
SELECT MenuID, MenuGroup, Caption, ClassName FROM QBFMenu ORDER BY MenuID;
GO

CREATE PROCEDURE sp_GetParValue @ParName varchar(20)
AS
SELECT ParValue FROM QBFPar WHERE ParName = @ParName;
GO

-- Update the setting, or add it when the name is new: one row either way
CREATE PROCEDURE sp_UpdatePar @ParName varchar(20), @ParValue nvarchar(2000)
AS
UPDATE QBFPar SET ParValue = @ParValue WHERE ParName = @ParName;
INSERT INTO QBFPar (ParName, ParValue) SELECT @ParName, @ParValue WHERE NOT EXISTS (SELECT 1 FROM QBFPar WHERE ParName = @ParName);
GO

-- Number of rows holding @Value as the key of table @TableName, 0 means the key is free
CREATE PROCEDURE sp_CheckDuplicate @TableName varchar(10), @Value varchar(20)
AS
SELECT SUM(DupCount) AS DupCount FROM (
    SELECT COUNT(*) AS DupCount FROM QBF100 WHERE @TableName = 'QBF100' AND RankNo = @Value
    UNION ALL SELECT COUNT(*) AS DupCount FROM QBF110 WHERE @TableName = 'QBF110' AND CustomerID = @Value
    UNION ALL SELECT COUNT(*) AS DupCount FROM QBF120 WHERE @TableName = 'QBF120' AND SupplierID = @Value
    UNION ALL SELECT COUNT(*) AS DupCount FROM QBF130 WHERE @TableName = 'QBF130' AND SiteNo = @Value
    UNION ALL SELECT COUNT(*) AS DupCount FROM QBF200 WHERE @TableName = 'QBF200' AND CategoryNo = @Value
    UNION ALL SELECT COUNT(*) AS DupCount FROM QBF210 WHERE @TableName = 'QBF210' AND BrandNo = @Value
    UNION ALL SELECT COUNT(*) AS DupCount FROM QBF220 WHERE @TableName = 'QBF220' AND ItemNo = @Value
    UNION ALL SELECT COUNT(*) AS DupCount FROM QBF240 WHERE @TableName = 'QBF240' AND BillNo = @Value
    UNION ALL SELECT COUNT(*) AS DupCount FROM QBF260 WHERE @TableName = 'QBF260' AND PurchaseNo = @Value
    UNION ALL SELECT COUNT(*) AS DupCount FROM QBF340 WHERE @TableName = 'QBF340' AND BidNo = @Value
    UNION ALL SELECT COUNT(*) AS DupCount FROM QBF560 WHERE @TableName = 'QBF560' AND BackNo = @Value
) AS t;
GO

CREATE PROCEDURE sp_CheckAuth @UserID varchar(10), @UserPassword varchar(10)
AS
SELECT UserID FROM QBFAuth WHERE UserID = @UserID AND UserPassword = @UserPassword;
GO

CREATE PROCEDURE sp_UpdateAuth @OriUserID varchar(10), @NewUserID varchar(10), @UserPassword varchar(10)
AS
UPDATE QBFAuth SET UserID = @NewUserID, UserPassword = @UserPassword WHERE UserID = @OriUserID;
GO

-- One row for reminder @OriValue (0 to 9): MyCount and Caption
CREATE PROCEDURE sp_GetRemind @OriValue varchar(2)
AS
SELECT (CASE @OriValue
        WHEN '0' THEN (SELECT COUNT(*) FROM QBF340 WHERE CONVERT(varchar, EndDate, 111) = CONVERT(varchar, GETDATE(), 111))
        WHEN '1' THEN (SELECT COUNT(*) FROM QBF240 WHERE ISNULL(BillState, '') IN ('0', ''))
        WHEN '2' THEN (SELECT COUNT(*) FROM QBF240 WHERE BillState = '1')
        WHEN '3' THEN (SELECT COUNT(*) FROM QBF240 WHERE BillState = '2')
        WHEN '4' THEN (SELECT COUNT(*) FROM QBF240 WHERE BillState = '3')
        WHEN '5' THEN (SELECT COUNT(*) FROM QBF240 WHERE BillState = '4')
        WHEN '6' THEN (SELECT COUNT(*) FROM QBF240 WHERE BillState = '5')
        WHEN '7' THEN (SELECT COUNT(*) FROM QBF240 WHERE BillState = '6')
        WHEN '8' THEN (SELECT COUNT(*) FROM QBF240 WHERE ISNULL(BillAppraise, '') NOT IN ('0', '1', '2'))
        WHEN '9' THEN (SELECT COUNT(*) FROM QBF240 WHERE ISNULL(CustAppraise, '') NOT IN ('0', '1', '2'))
        ELSE 0 END) AS MyCount,
       ISNULL((SELECT Caption FROM QBFRemind WHERE RemindNo = @OriValue), '') AS Caption;
GO

-- Turn bill @BillNo into return @BackNo: header, one line per bill line, bill no longer receivable.
-- A bill already returned (a return whose Notes hold its number) is left alone and reports 0 rows.
CREATE PROCEDURE sp_ShiftBack @BackNo varchar(12), @BackDate smalldatetime, @BillNo varchar(12)
AS
INSERT INTO QBF560 (BackNo, BackDate, CustomerID, SumAMT, Notes)
SELECT @BackNo, @BackDate, h.CustomerID, ISNULL((SELECT SUM(d.SaleAMT) FROM QBF250 d WHERE d.BillNo = @BillNo), 0), h.BillNo
FROM QBF240 h
WHERE h.BillNo = @BillNo
  AND EXISTS (SELECT 1 FROM QBF250 d WHERE d.BillNo = @BillNo)
  AND NOT EXISTS (SELECT 1 FROM QBF560 b WHERE b.BackNo = @BackNo)
  AND NOT EXISTS (SELECT 1 FROM QBF560 b WHERE b.Notes = @BillNo);
INSERT INTO QBF570 (BackNo, SEQ, ItemNo, QTY, AMT, BillLotNo, Notes)
SELECT @BackNo, d.SEQ, d.ItemNo, d.QTY, d.SaleAMT, d.LotNo, d.Notes
FROM QBF250 d
WHERE d.BillNo = @BillNo
  AND EXISTS (SELECT 1 FROM QBF560 b WHERE b.BackNo = @BackNo AND b.Notes = @BillNo)
  AND NOT EXISTS (SELECT 1 FROM QBF570 r WHERE r.BackNo = @BackNo);
UPDATE QBF240 SET ARAMT = 0
WHERE BillNo = @BillNo
  AND EXISTS (SELECT 1 FROM QBF560 b WHERE b.BackNo = @BackNo AND b.Notes = @BillNo);
GO

-- Turn winning bid (@BidNo, @SEQ) into bill @BillNo with one line, and mark the bid with the bill.
-- A bid that already has a bill is left alone and reports 0 rows.
CREATE PROCEDURE sp_ShiftBillNo @BidNo varchar(12), @SEQ int, @BillNo varchar(12), @BillDate datetime
AS
INSERT INTO QBF240 (BillNo, BillDate, CustomerID, PayMode, PayData, BillState, rName, rAddress, rTel, rMobile, rEmail,
    SumFreight, ForBuyer, SumSaleAMT, SumAMT, BillAppraise, Description, CustAppraise, CustComment, ARAMT, Notes,
    IsFirstTran, SiteNo, FreightMode)
SELECT @BillNo, @BillDate, b.CustomerID, '0', '', '0', ISNULL(c.CustomerName, ''), ISNULL(c.Address1, ''),
    ISNULL(c.TEL1, ''), ISNULL(c.Mobile, ''), LEFT(ISNULL(c.Email, ''), 50),
    0, 1, b.EndAMT, b.EndAMT, '1', '', '1', '', b.EndAMT, b.BidNo,
    (CASE WHEN EXISTS (SELECT 1 FROM QBF240 x WHERE x.CustomerID = b.CustomerID) THEN 0 ELSE 1 END), l.SiteNo, ''
FROM QBF350 b
INNER JOIN QBF340 l ON b.BidNo = l.BidNo
LEFT JOIN QBF110 c ON b.CustomerID = c.CustomerID
WHERE b.BidNo = @BidNo AND b.SEQ = @SEQ AND ISNULL(b.BillNo, '') = ''
  AND NOT EXISTS (SELECT 1 FROM QBF240 x WHERE x.BillNo = @BillNo);
UPDATE QBF350 SET BillNo = @BillNo
WHERE BidNo = @BidNo AND SEQ = @SEQ AND ISNULL(BillNo, '') = ''
  AND EXISTS (SELECT 1 FROM QBF240 x WHERE x.BillNo = @BillNo)
  AND NOT EXISTS (SELECT 1 FROM QBF250 d WHERE d.BillNo = @BillNo);
INSERT INTO QBF250 (BillNo, SEQ, ItemNo, Price, QTY, SaleAMT, Freight, ADExpense, OtherExpense, StockCost, CostAMT, ProfitAMT, LotNo, Notes)
SELECT @BillNo, 1, l.ItemNo, b.EndPrice, b.QTY, b.EndAMT, 0, 0, 0, 0, 0, 0, '', LEFT(ISNULL(b.Notes, ''), 50)
FROM QBF350 b
INNER JOIN QBF340 l ON b.BidNo = l.BidNo
WHERE b.BidNo = @BidNo AND b.SEQ = @SEQ AND b.BillNo = @BillNo
  AND NOT EXISTS (SELECT 1 FROM QBF250 d WHERE d.BillNo = @BillNo);
GO

-- Expense sharing: total sale amount of the bill lines in range (given-up bills left out)
CREATE PROCEDURE sp_shGetSumSaleAMT @BegDate smalldatetime, @EndDate smalldatetime, @BegItemNo varchar(20), @EndItemNo varchar(20), @ItemName varchar(100)
AS
SELECT ISNULL(SUM(d.SaleAMT), 0) AS SumSaleAMT
FROM QBF250 d
INNER JOIN QBF240 h ON d.BillNo = h.BillNo
INNER JOIN QBF220 i ON d.ItemNo = i.ItemNo
WHERE h.BillDate >= @BegDate AND h.BillDate <= @EndDate
  AND d.ItemNo >= @BegItemNo AND d.ItemNo <= @EndItemNo
  AND i.ItemName LIKE @ItemName
  AND h.BillState <> '6';
GO

-- Expense sharing: the bill lines behind sp_shGetSumSaleAMT, in a fixed order
CREATE PROCEDURE sp_shGetItemData @BegDate smalldatetime, @EndDate smalldatetime, @BegItemNo varchar(20), @EndItemNo varchar(20), @ItemName varchar(100)
AS
SELECT d.BillNo, d.SEQ, d.SaleAMT
FROM QBF250 d
INNER JOIN QBF240 h ON d.BillNo = h.BillNo
INNER JOIN QBF220 i ON d.ItemNo = i.ItemNo
WHERE h.BillDate >= @BegDate AND h.BillDate <= @EndDate
  AND d.ItemNo >= @BegItemNo AND d.ItemNo <= @EndItemNo
  AND i.ItemName LIKE @ItemName
  AND h.BillState <> '6'
ORDER BY d.BillNo, d.SEQ;
GO

-- Expense sharing: add a share to one bill line (@ExpenseString 0 advertising, else other) and
-- recompute the line's cost (StockCost times QTY) and profit
CREATE PROCEDURE sp_shUpdateExpense @ExpenseAMT int, @ExpenseString int, @BillNo varchar(12), @SEQ int
AS
UPDATE QBF250 SET
    ADExpense = (CASE WHEN @ExpenseString = 0 THEN ADExpense + @ExpenseAMT ELSE ADExpense END),
    OtherExpense = (CASE WHEN @ExpenseString = 0 THEN OtherExpense ELSE OtherExpense + @ExpenseAMT END),
    CostAMT = StockCost * QTY,
    ProfitAMT = SaleAMT - StockCost * QTY - Freight - ADExpense - OtherExpense - @ExpenseAMT
WHERE BillNo = @BillNo AND SEQ = @SEQ;
GO

CREATE PROCEDURE sp_UpdaetIsShare @ExNo int
AS
UPDATE QBF140 SET IsShare = 1 WHERE ExNo = @ExNo;
GO

CREATE PROCEDURE sp_GetOrderMaster @BillNo varchar(12)
AS
SELECT BillNo, BillDate, CustomerID, PayMode, PayData, BillState, ContactDate, ReceiveDate, SendDate, FinishDate,
    rName, rAddress, rTel, rMobile, rEmail, SumFreight, ForBuyer, SumSaleAMT, SumAMT, BillAppraise, Description,
    CustAppraise, CustComment, ARAMT, Notes, IsFirstTran, SiteNo, FreightMode
FROM QBF240 WHERE BillNo = @BillNo;
GO

CREATE PROCEDURE sp_GetOrderDetail @BillNo varchar(12)
AS
SELECT BillNo, SEQ, ItemNo, Price, QTY, SaleAMT, Freight, ADExpense, OtherExpense, StockCost, CostAMT, ProfitAMT, LotNo, Notes
FROM QBF250 WHERE BillNo = @BillNo ORDER BY SEQ;
GO

CREATE PROCEDURE sp_GetCategoryData @CategoryNo varchar(10)
AS
SELECT CategoryNo, CategoryName, Notes FROM QBF200 WHERE CategoryNo = @CategoryNo;
GO

CREATE PROCEDURE sp_GetBrandData @BrandNo varchar(10)
AS
SELECT BrandNo, BrandName, Notes FROM QBF210 WHERE BrandNo = @BrandNo;
GO

CREATE PROCEDURE sp_GetCustomerData @CustomerID varchar(16)
AS
SELECT CustomerID, CustomerName, FM, Email, TEL1, TEL2, Mobile, Address1, Address2, Fax, RankNo, Notes
FROM QBF110 WHERE CustomerID = @CustomerID;
GO

CREATE PROCEDURE sp_GetSupplierData @SupplierID varchar(10)
AS
SELECT SupplierID, SupplierName, Email, TEL1, TEL2, Mobile, Address1, Address2, Fax, Notes
FROM QBF120 WHERE SupplierID = @SupplierID;
GO

CREATE PROCEDURE sp_GetSiteData @SiteNo varchar(1)
AS
SELECT SiteNo, SiteName, Notes FROM QBF130 WHERE SiteNo = @SiteNo;
GO

CREATE PROCEDURE sp_GetItemData @ItemNo varchar(20)
AS
SELECT ItemNo, ItemName, ItemSize, Unit, CategoryNo, BrandNo, SalePrice, SupplierID, IsShowImage, Description, Notes
FROM QBF220 WHERE ItemNo = @ItemNo;
GO

CREATE PROCEDURE sp_CheckBillNo @BillNo varchar(12)
AS
SELECT COUNT(*) AS BillCount FROM QBF240 WHERE BillNo = @BillNo;
GO

CREATE PROCEDURE sp_CheckPurchaseNo @PurchaseNo varchar(12)
AS
SELECT COUNT(*) AS PurchaseCount FROM QBF260 WHERE PurchaseNo = @PurchaseNo;
GO

-- One purchase lot: CostAMT is the lot's unit cost (its CostAMT, or its price while that is 0)
CREATE PROCEDURE sp_GetLotPurchase @LotNo varchar(15)
AS
SELECT p.LotNo, p.ItemNo, i.ItemName, (CASE WHEN p.CostAMT <> 0 THEN p.CostAMT ELSE p.Price END) AS CostAMT,
    p.PurchaseNo, p.SEQ, p.QTY, p.SaleQTY
FROM QBF270 p
INNER JOIN QBF220 i ON p.ItemNo = i.ItemNo
WHERE p.LotNo = @LotNo
ORDER BY p.PurchaseNo, p.SEQ;
GO

-- Report QBR400: sales, cost and profit per item over the bill dates (given-up bills left out)
CREATE PROCEDURE sp_ItemProfitData @BegDate smalldatetime, @EndDate smalldatetime, @BegItemNo varchar(20), @EndItemNo varchar(20), @ItemName varchar(100)
AS
SELECT d.ItemNo AS ItemNo, i.ItemName AS ItemName, i.Unit AS Unit,
    SUM(d.QTY) AS QTY,
    SUM(d.SaleAMT) AS SaleAMT,
    SUM(d.StockCost * d.QTY) AS CostAMT,
    SUM(d.Freight) AS Freight,
    SUM(d.ADExpense) AS ADExpense,
    SUM(d.OtherExpense) AS OtherExpense,
    SUM(d.SaleAMT - d.StockCost * d.QTY - d.Freight - d.ADExpense - d.OtherExpense) AS ProfitAMT,
    (CASE WHEN SUM(d.SaleAMT) = 0 THEN 0
          ELSE SUM(d.SaleAMT - d.StockCost * d.QTY - d.Freight - d.ADExpense - d.OtherExpense) * 100.0 / SUM(d.SaleAMT) END) AS ProfitRate
FROM QBF250 d
INNER JOIN QBF240 h ON d.BillNo = h.BillNo
INNER JOIN QBF220 i ON d.ItemNo = i.ItemNo
WHERE h.BillDate >= @BegDate AND h.BillDate <= @EndDate
  AND d.ItemNo >= @BegItemNo AND d.ItemNo <= @EndItemNo
  AND i.ItemName LIKE @ItemName
  AND h.BillState <> '6'
GROUP BY d.ItemNo, i.ItemName, i.Unit
ORDER BY d.ItemNo;
GO

-- Report QBR401: every stock movement up to @EndDate, QTY signed (purchase and return in, sale out)
CREATE PROCEDURE sp_ItemFinalData @EndDate smalldatetime, @BegItemNo varchar(20), @EndItemNo varchar(20), @ItemName varchar(100)
AS
SELECT p.ItemNo AS ItemNo, i.ItemName AS ItemName, i.Unit AS Unit, N'進貨' AS TranType, h.PurchaseNo AS TranNo, h.PurchaseDate AS TranDate, p.QTY AS QTY
FROM QBF270 p
INNER JOIN QBF260 h ON p.PurchaseNo = h.PurchaseNo
INNER JOIN QBF220 i ON p.ItemNo = i.ItemNo
WHERE h.PurchaseDate <= @EndDate AND p.ItemNo >= @BegItemNo AND p.ItemNo <= @EndItemNo AND i.ItemName LIKE @ItemName
UNION ALL
SELECT d.ItemNo, i.ItemName, i.Unit, N'銷貨', h.BillNo, h.BillDate, 0 - d.QTY
FROM QBF250 d
INNER JOIN QBF240 h ON d.BillNo = h.BillNo
INNER JOIN QBF220 i ON d.ItemNo = i.ItemNo
WHERE h.BillDate <= @EndDate AND d.ItemNo >= @BegItemNo AND d.ItemNo <= @EndItemNo AND i.ItemName LIKE @ItemName
  AND h.BillState <> '6'
UNION ALL
SELECT r.ItemNo, i.ItemName, i.Unit, N'退貨', h.BackNo, h.BackDate, r.QTY
FROM QBF570 r
INNER JOIN QBF560 h ON r.BackNo = h.BackNo
INNER JOIN QBF220 i ON r.ItemNo = i.ItemNo
WHERE h.BackDate <= @EndDate AND r.ItemNo >= @BegItemNo AND r.ItemNo <= @EndItemNo AND i.ItemName LIKE @ItemName
ORDER BY ItemNo, TranDate, TranNo;
GO

-- Report QBR402: purchases, sales and returns per item within the dates (given-up bills left out)
CREATE PROCEDURE sp_ItemTranData @BegDate smalldatetime, @EndDate smalldatetime, @BegItemNo varchar(20), @EndItemNo varchar(20), @ItemName varchar(100)
AS
SELECT t.ItemNo AS ItemNo, i.ItemName AS ItemName, i.Unit AS Unit,
    SUM(t.PurchaseQTY) AS PurchaseQTY, SUM(t.PurchaseAMT) AS PurchaseAMT,
    SUM(t.SaleQTY) AS SaleQTY, SUM(t.SaleAMT) AS SaleAMT,
    SUM(t.BackQTY) AS BackQTY, SUM(t.BackAMT) AS BackAMT
FROM (
    SELECT p.ItemNo AS ItemNo, p.QTY AS PurchaseQTY, p.AMT AS PurchaseAMT, 0 AS SaleQTY, 0 AS SaleAMT, 0 AS BackQTY, 0 AS BackAMT
    FROM QBF270 p INNER JOIN QBF260 h ON p.PurchaseNo = h.PurchaseNo
    WHERE h.PurchaseDate >= @BegDate AND h.PurchaseDate <= @EndDate
    UNION ALL
    SELECT d.ItemNo, 0, 0, d.QTY, d.SaleAMT, 0, 0
    FROM QBF250 d INNER JOIN QBF240 h ON d.BillNo = h.BillNo
    WHERE h.BillDate >= @BegDate AND h.BillDate <= @EndDate AND h.BillState <> '6'
    UNION ALL
    SELECT r.ItemNo, 0, 0, 0, 0, r.QTY, r.AMT
    FROM QBF570 r INNER JOIN QBF560 h ON r.BackNo = h.BackNo
    WHERE h.BackDate >= @BegDate AND h.BackDate <= @EndDate
) AS t
INNER JOIN QBF220 i ON t.ItemNo = i.ItemNo
WHERE t.ItemNo >= @BegItemNo AND t.ItemNo <= @EndItemNo AND i.ItemName LIKE @ItemName
GROUP BY t.ItemNo, i.ItemName, i.Unit
ORDER BY t.ItemNo;
GO

CREATE PROCEDURE sp_SelectlatestNewsID
AS
SELECT ISNULL(MAX(News_ID), 0) AS News_ID FROM DorneVexNews;
GO

-- Seed rows: ranks (new customers get rank 4), the default site 1, one login, settings,
-- reminder captions and the menu
INSERT INTO QBF100 (RankNo, RankName) VALUES ('1', N'頂級客戶');
INSERT INTO QBF100 (RankNo, RankName) VALUES ('2', N'優良客戶');
INSERT INTO QBF100 (RankNo, RankName) VALUES ('3', N'一般客戶');
INSERT INTO QBF100 (RankNo, RankName) VALUES ('4', N'新客戶');
INSERT INTO QBF130 (SiteNo, SiteName, Notes) VALUES (N'1', N'拍賣網站', N'');
INSERT INTO QBFAuth (UserID, UserPassword) VALUES ('admin', 'admin');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('comCompanyName', N'');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('comAddress', N'');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('comTEL', N'');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('OpenString', N'ItemNo');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('chkR1', N'1');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('chkR2', N'1');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('chkR3', N'1');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('chkR4', N'1');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('chkR5', N'1');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('chkR6', N'1');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('chkR7', N'1');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('chkR8', N'1');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('chkR9', N'1');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('chkR10', N'1');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('HostName', N'localhost');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('Port', N'25');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('SMTPAuth', N'False');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('UserName', N'');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('Password', N'');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('FromName', N'');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('FromAddress', N'');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('BodyFormat', N'HTML');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('StyleList', N'blue.css');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('Subject', N'訂單對帳單');
INSERT INTO QBFPar (ParName, ParValue) VALUES ('Body', N'');
INSERT INTO QBFRemind (RemindNo, Caption) VALUES ('0', N'今日到期之上架中商品');
INSERT INTO QBFRemind (RemindNo, Caption) VALUES ('1', N'未處理');
INSERT INTO QBFRemind (RemindNo, Caption) VALUES ('2', N'已聯絡');
INSERT INTO QBFRemind (RemindNo, Caption) VALUES ('3', N'已收款-未寄貨');
INSERT INTO QBFRemind (RemindNo, Caption) VALUES ('4', N'未收款-已寄貨');
INSERT INTO QBFRemind (RemindNo, Caption) VALUES ('5', N'已收款-已寄貨');
INSERT INTO QBFRemind (RemindNo, Caption) VALUES ('6', N'已完成交易');
INSERT INTO QBFRemind (RemindNo, Caption) VALUES ('7', N'棄標');
INSERT INTO QBFRemind (RemindNo, Caption) VALUES ('8', N'未給客戶評價');
INSERT INTO QBFRemind (RemindNo, Caption) VALUES ('9', N'客戶未給評價');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (101, N'基本資料', N'客戶等級建檔', 'WELVONO.frmQBF100');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (102, N'基本資料', N'客戶帳號資料', 'WELVONO.frmQBF110');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (103, N'基本資料', N'廠商資料', 'WELVONO.frmQBF120');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (104, N'基本資料', N'網站資料', 'WELVONO.frmQBF130');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (105, N'基本資料', N'類別資料', 'WELVONO.frmQBF200');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (106, N'基本資料', N'品牌資料', 'WELVONO.frmQBF210');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (107, N'基本資料', N'商品資料', 'WELVONO.frmQBF220');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (201, N'日常作業', N'進貨主檔', 'WELVONO.frmQBF260');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (202, N'日常作業', N'上架商品', 'WELVONO.frmQBF340');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (203, N'日常作業', N'得標商品明細', 'WELVONO.frmQBF350');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (204, N'日常作業', N'訂單主檔', 'WELVONO.frmQBF240');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (205, N'日常作業', N'退貨處理', 'WELVONO.frmQBF560');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (206, N'日常作業', N'雜項費用支出建檔', 'WELVONO.frmQBF140');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (207, N'日常作業', N'發送電子帳單', 'WELVONO.frmSendMail');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (301, N'報表', N'客戶交易明細表', 'TelveNor.frmQBR110Dlg');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (302, N'報表', N'客戶郵寄帳單', 'TelveNor.frmQBR111Dlg');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (303, N'報表', N'進貨統計表', 'TelveNor.PurchaseStatisticsDialog');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (304, N'報表', N'銷貨統計表', 'TelveNor.frmQBR200Dlg');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (305, N'報表', N'銷貨日報表', 'TelveNor.frmQBR201Dlg');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (306, N'報表', N'商品銷貨利潤分析表', 'TelveNor.frmQBR400Dlg');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (307, N'報表', N'商品庫存狀況表', 'TelveNor.frmQBR401Dlg');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (308, N'報表', N'商品進銷貨統計表', 'TelveNor.frmQBR402Dlg');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (309, N'報表', N'商品成本利潤明細表', 'TelveNor.frmQBR403Dlg');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (401, N'系統設定', N'系統參數檔', 'WELVONO.frmQBFPar');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (402, N'系統設定', N'登入設定', 'WELVONO.frmQBFAuth');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (403, N'系統設定', N'每日提醒設定', 'WELVONO.frmSetRemind');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (404, N'系統設定', N'每日提醒', 'WELVONO.frmShowRemind');
INSERT INTO QBFMenu (MenuID, MenuGroup, Caption, ClassName) VALUES (405, N'系統設定', N'產品啟動', 'WELVONO.frmActivate');
GO
