-- The store database "OnPoint": the tables and columns that RalneMex reads and writes.
CREATE TABLE users (
    INITIALS varchar(5) NOT NULL,
    name varchar(30) NULL,
    idcard varchar(11) NULL,
    AccessKey varchar(50) NULL,
    group2 varchar(10) NULL
)
GO
CREATE TABLE Counters (
    system varchar(50) NULL
)
GO
CREATE TABLE settings (
    AditionalSt varchar(10) NULL
)
GO
CREATE TABLE Department (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    description varchar(30) NULL,
    taxlevel int NOT NULL DEFAULT 0,
    EBT bit NOT NULL DEFAULT 0,
    WIC bit NOT NULL DEFAULT 0,
    SenDisc bit NOT NULL DEFAULT 0,
    WEIGHT1 bit NOT NULL DEFAULT 0,
    filter8 bit NOT NULL DEFAULT 0,
    WicVou bit NOT NULL DEFAULT 0
)
GO
CREATE TABLE items (
    UPC varchar(15) NOT NULL PRIMARY KEY,
    GPN varchar(15) NULL,
    DepID int NULL,
    Description varchar(40) NULL,
    VEND_NUM varchar(20) NULL,
    CSNUMBER varchar(15) NULL,
    Aisle varchar(10) NULL,
    shelf_loc varchar(10) NULL,
    stock_loc varchar(10) NULL,
    NP_PRICE int NULL,
    PRICE decimal(10,2) NULL,
    MAX_ITEMS int NULL,
    MIN_PURCH decimal(10,2) NULL,
    NP_SPECIAL int NULL,
    SPECIAL_PRICE decimal(10,2) NULL,
    STARTDATE datetime NULL,
    ENDDATE datetime NULL,
    DEPOSIT decimal(10,2) NULL,
    NP_MGR int NULL,
    MGR_PRICE decimal(10,2) NULL,
    MANAGERDATE datetime NULL,
    Floor int NOT NULL DEFAULT 0,
    Stock int NOT NULL DEFAULT 0,
    Qty_Min int NULL,
    Qty_Max int NULL,
    Size_It varchar(10) NULL,
    case_SIZE varchar(5) NULL,
    case_cost decimal(10,2) NULL,
    case_qty int NULL,
    unit_cost decimal(10,2) NULL,
    gp decimal(10,2) NOT NULL DEFAULT 0,
    LST_MODIF datetime NULL,
    WHO_LST_MD varchar(10) NULL,
    Dt_lst datetime NULL,
    Who_modif varchar(10) NULL,
    TAX int NOT NULL DEFAULT 0,
    EBT bit NOT NULL DEFAULT 0,
    Weight bit NOT NULL DEFAULT 0,
    WIC bit NOT NULL DEFAULT 0,
    SENDISC bit NOT NULL DEFAULT 0,
    counted bit NOT NULL DEFAULT 0,
    flagdisc bit NOT NULL DEFAULT 0,
    FULLSPEC bit NOT NULL DEFAULT 0,
    WicVou bit NOT NULL DEFAULT 0,
    Buy1 varchar(50) NULL,
    status int NOT NULL DEFAULT 0,
    Incomp bit NOT NULL DEFAULT 0
)
GO
CREATE TABLE VENDORS (
    Vendor_ID varchar(10) NOT NULL PRIMARY KEY,
    Name varchar(40) NULL
)
GO
CREATE TABLE Orders (
    OrderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    POrder varchar(20) NULL,
    VendorID varchar(10) NULL,
    Receiving bit NOT NULL DEFAULT 0
)
GO
CREATE TABLE Porders (
    OrderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrderDate datetime NULL,
    Activo bit NOT NULL DEFAULT 0,
    PName varchar(30) NULL,
    PNote varchar(100) NULL
)
GO
CREATE TABLE pOrderD (
    OrderID int NOT NULL,
    VendorID varchar(10) NULL,
    Description varchar(40) NULL,
    OrderDate datetime NULL,
    UPC varchar(15) NULL,
    Case_qty int NULL,
    UnitPrice decimal(10,2) NULL,
    Stock int NULL,
    Qty_Req int NULL,
    Qty_Ord int NULL,
    Discount decimal(10,2) NULL,
    Activo bit NOT NULL DEFAULT 0,
    Expired bit NOT NULL DEFAULT 0,
    size varchar(10) NULL,
    TotAmt decimal(10,2) NULL,
    Qmin int NULL,
    Qmax int NULL,
    type varchar(5) NULL
)
GO
CREATE TABLE Handheld (
    invoice varchar(20) NOT NULL,
    device varchar(10) NOT NULL,
    orderid int NOT NULL DEFAULT 0,
    upc varchar(15) NOT NULL,
    units int NOT NULL,
    cases int NOT NULL DEFAULT 0
)
GO
CREATE TABLE stickers (
    upc varchar(15) NOT NULL
)
GO
CREATE TABLE DAILYLOG (
    Terminal varchar(10) NULL,
    upc varchar(15) NULL,
    USERINI varchar(10) NULL,
    DATEM varchar(10) NULL,
    TIMEM varchar(10) NULL,
    FIELD varchar(20) NULL,
    OLDVAL varchar(40) NULL,
    NEWVAL varchar(40) NULL
)
GO
CREATE TABLE TransDetail (
    upc varchar(15) NOT NULL,
    depid int NULL
)
GO
