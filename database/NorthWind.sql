-- NorthWind database for SQLite: the tables, keys and identities the business objects of parts
-- 007 (NorthWindCX, VB) and 022 (NorthWind, C#) map with their CXDBTable/CXDBField attributes,
-- the view [Alphabetical List of Products] that 022 reads, and the security tables that part 023
-- (Security/CXBusinessIdentity.vb, BusinessBaseDerived.vb CXEventLog) reads and writes; then a
-- few rows of sample data in each table.
--
-- Make the database file with:   sqlite3 NorthWind.db < NorthWind.sql
--
-- The code reaches the file through stubs/JetData (the stand-in for the Jet engine), which hands
-- its SQL on to SQLite through Mono.Data.Sqlite. How that provider reads the declared types:
--   INTEGER -> Int64, SMALLINT -> Int16, REAL -> Double, MONEY -> Decimal, DATETIME -> DateTime,
--   BIT -> Boolean, NVARCHAR/NTEXT -> String; the business layer converts each value to the
--   field's own type.
-- Identity keys are INTEGER PRIMARY KEY AUTOINCREMENT, so SELECT @@IDENTITY (run as
-- last_insert_rowid()) returns the new key. Dates are ISO text 'yyyy-MM-dd HH:mm:ss', the form
-- the provider writes date parameters in, so reads and comparisons agree.
-- Nearly every property carries a NullValue ("" or 0) that the business layer stores as NULL,
-- so columns outside the keys are nullable, but for the names the lookups and lists show.
-- JetData turns SQLite's foreign-key checks on for each connection, so the REFERENCES hold as
-- Jet's relationships do; the rows that belong to a parent (an order's lines, a line's colours
-- and serial numbers) cascade with it.
-- Categories.Picture and Employees.Photo hold a file path (String) in 007 but image bytes
-- (byte[]) in 022, so they carry no declared type: each value keeps the kind it was written
-- with and is read back as that kind. The sample rows leave them NULL, which both read.

PRAGMA foreign_keys = OFF;
BEGIN TRANSACTION;

-- Lookup and master tables -------------------------------------------------------------------

CREATE TABLE Categories (
    CategoryID      INTEGER PRIMARY KEY AUTOINCREMENT,
    CategoryName    NVARCHAR(15) NOT NULL,
    Description     NTEXT,
    Picture
);

CREATE TABLE Suppliers (
    SupplierID      INTEGER PRIMARY KEY AUTOINCREMENT,
    CompanyName     NVARCHAR(40) NOT NULL,
    ContactName     NVARCHAR(30),
    ContactTitle    NVARCHAR(30),
    Address         NVARCHAR(60),
    City            NVARCHAR(15),
    Region          NVARCHAR(15),
    PostalCode      NVARCHAR(10),
    Country         NVARCHAR(15),
    Phone           NVARCHAR(24),
    Fax             NVARCHAR(24),
    HomePage        NTEXT
);

CREATE TABLE Products (
    ProductID       INTEGER PRIMARY KEY AUTOINCREMENT,
    ProductName     NVARCHAR(40) NOT NULL,
    SupplierID      INTEGER REFERENCES Suppliers (SupplierID),
    CategoryID      INTEGER REFERENCES Categories (CategoryID),
    QuantityPerUnit NVARCHAR(20),
    UnitPrice       MONEY,
    UnitsInStock    SMALLINT,
    UnitsOnOrder    SMALLINT,
    ReorderLevel    SMALLINT,
    Discontinued    BIT NOT NULL DEFAULT 0
);

-- CustomerID is entered by the user (not an identity); an update may change it.
CREATE TABLE Customers (
    CustomerID      NVARCHAR(5) NOT NULL PRIMARY KEY,
    CompanyName     NVARCHAR(40) NOT NULL,
    ContactName     NVARCHAR(30),
    ContactTitle    NVARCHAR(30),
    Address         NVARCHAR(60),
    City            NVARCHAR(15),
    Region          NVARCHAR(15),
    PostalCode      NVARCHAR(10),
    Country         NVARCHAR(15),
    Phone           NVARCHAR(24),
    Fax             NVARCHAR(24),
    [Phone 2]       NVARCHAR(24),
    [Fax 2]         NVARCHAR(24),
    [Cell Phone]    NVARCHAR(24),
    [Cell Phone 2]  NVARCHAR(24)
);

CREATE TABLE Shippers (
    ShipperID       INTEGER PRIMARY KEY AUTOINCREMENT,
    CompanyName     NVARCHAR(40) NOT NULL,
    Phone           NVARCHAR(24)
);

CREATE TABLE Employees (
    EmployeeID      INTEGER PRIMARY KEY AUTOINCREMENT,
    LastName        NVARCHAR(20) NOT NULL,
    FirstName       NVARCHAR(10) NOT NULL,
    Title           NVARCHAR(30),
    TitleOfCourtesy NVARCHAR(25),
    BirthDate       DATETIME,
    HireDate        DATETIME,
    Address         NVARCHAR(60),
    City            NVARCHAR(15),
    Region          NVARCHAR(15),
    PostalCode      NVARCHAR(10),
    Country         NVARCHAR(15),
    HomePhone       NVARCHAR(24),
    Extension       NVARCHAR(4),
    Photo,
    Notes           NTEXT,
    ReportsTo       INTEGER REFERENCES Employees (EmployeeID)
);

-- Orders ---------------------------------------------------------------------------------------

-- The business objects read orders through a LEFT JOIN on Shippers (ShipVia), so an order
-- without a shipper shows up in their lists too. OrderTime (022 only) holds a time of day on the
-- base day 1800-01-01.
CREATE TABLE Orders (
    OrderID         INTEGER PRIMARY KEY AUTOINCREMENT,
    CustomerID      NVARCHAR(5) REFERENCES Customers (CustomerID),
    EmployeeID      INTEGER REFERENCES Employees (EmployeeID),
    OrderDate       DATETIME,
    RequiredDate    DATETIME,
    ShippedDate     DATETIME,
    OrderTime       DATETIME,
    ShipVia         INTEGER REFERENCES Shippers (ShipperID),
    Freight         MONEY,
    ShipName        NVARCHAR(40),
    ShipAddress     NVARCHAR(60),
    ShipCity        NVARCHAR(15),
    ShipRegion      NVARCHAR(15),
    ShipPostalCode  NVARCHAR(10),
    ShipCountry     NVARCHAR(15)
);

CREATE TABLE [Order Details] (
    OrderID         INTEGER NOT NULL REFERENCES Orders (OrderID) ON DELETE CASCADE,
    ProductID       INTEGER NOT NULL REFERENCES Products (ProductID),
    UnitPrice       MONEY,
    Quantity        SMALLINT,
    Discount        REAL,
    PRIMARY KEY (OrderID, ProductID)
);

CREATE TABLE [Order Detail SerialNumbers] (
    SerialNumber    NVARCHAR(50) NOT NULL,
    ProductID       INTEGER NOT NULL,
    OrderID         INTEGER NOT NULL,
    PRIMARY KEY (SerialNumber, ProductID, OrderID),
    FOREIGN KEY (OrderID, ProductID) REFERENCES [Order Details] (OrderID, ProductID)
        ON DELETE CASCADE ON UPDATE CASCADE
);

-- LineID is the identity; the objects use it together with OrderID and ProductID as the key.
CREATE TABLE [Order Detail Color] (
    LineID          INTEGER PRIMARY KEY AUTOINCREMENT,
    OrderID         INTEGER NOT NULL,
    ProductID       INTEGER NOT NULL,
    Color           NVARCHAR(50),
    Qty             INTEGER,
    UNIQUE (LineID, ProductID, OrderID),
    FOREIGN KEY (OrderID, ProductID) REFERENCES [Order Details] (OrderID, ProductID)
        ON DELETE CASCADE ON UPDATE CASCADE
);

-- Read-only view of the products with their category name (022 Alphabetical_List_of_Products).
CREATE VIEW [Alphabetical List of Products] AS
SELECT Products.ProductID, Products.ProductName, Products.SupplierID, Products.CategoryID,
       Products.QuantityPerUnit, Products.UnitPrice, Products.UnitsInStock, Products.UnitsOnOrder,
       Products.ReorderLevel, Products.Discontinued, Categories.CategoryName
FROM Categories INNER JOIN Products ON Categories.CategoryID = Products.CategoryID
ORDER BY Products.ProductName;

-- Security and audit tables (023) ------------------------------------------------------------

-- The login compares Username and Password as stored (plain text) in its SELECT.
CREATE TABLE [_Users] (
    UserID          INTEGER PRIMARY KEY AUTOINCREMENT,
    Username        NVARCHAR(50) NOT NULL UNIQUE,
    [Password]      NVARCHAR(50)
);

-- A user in a group with AdminGroup <> 0 is an administrator and may do everything.
CREATE TABLE [_Groups] (
    UserGroupID     INTEGER PRIMARY KEY AUTOINCREMENT,
    UserGroupName   NVARCHAR(50),
    AdminGroup      BIT NOT NULL DEFAULT 0
);

CREATE TABLE [_UserGroups] (
    UserID          INTEGER NOT NULL REFERENCES [_Users] (UserID),
    UserGroupID     INTEGER NOT NULL REFERENCES [_Groups] (UserGroupID),
    PRIMARY KEY (UserID, UserGroupID)
);

-- ObjectName is a business class name (e.g. Product, Categories). The property lists are comma
-- lists of property names; when one is given, only the listed properties are granted.
CREATE TABLE [_Privileges] (
    UserGroupID            INTEGER NOT NULL REFERENCES [_Groups] (UserGroupID),
    ObjectName             NVARCHAR(100) NOT NULL,
    ReadOK                 BIT NOT NULL DEFAULT 0,
    WriteOK                BIT NOT NULL DEFAULT 0,
    DeleteOK               BIT NOT NULL DEFAULT 0,
    InsertOK               BIT NOT NULL DEFAULT 0,
    WritablePropertyList   NTEXT,
    ReadablePropertyList   NTEXT,
    InsertablePropertyList NTEXT,
    CustomList             NTEXT,
    PRIMARY KEY (UserGroupID, ObjectName)
);

-- ActionTaken: 0 browse by key, 1 browse, 2 insert, 3 delete, 4 update.
CREATE TABLE [_LogEntry] (
    LogEntryID      INTEGER PRIMARY KEY AUTOINCREMENT,
    UserID          INTEGER,
    ActionTaken     INTEGER,
    ActionObject    NVARCHAR(255),
    LogDate         DATETIME DEFAULT (datetime('now', 'localtime'))
);

-- Sample data ----------------------------------------------------------------------------------

INSERT INTO Categories (CategoryID, CategoryName, Description) VALUES
    (1, 'Drinks', 'Juices, teas and mineral water'),
    (2, 'Spreads', 'Jams, honeys and nut butters'),
    (3, 'Bakery', 'Breads, rolls and biscuits'),
    (4, 'Cheeses', 'Hard and soft cheeses');

INSERT INTO Suppliers (SupplierID, CompanyName, ContactName, ContactTitle, Address, City, Region,
                       PostalCode, Country, Phone, Fax, HomePage) VALUES
    (1, 'Hillside Orchards', 'Mara Lind', 'Sales Manager', '12 Orchard Lane', 'Bergen', NULL,
        '5003', 'Norway', '55-11 22 33', NULL, 'http://hillside.example/'),
    (2, 'Golden Comb Apiary', 'Tomas Rey', 'Owner', '4 Meadow Road', 'Lyon', NULL,
        '69001', 'France', '04 72 11 22 33', '04 72 11 22 34', NULL),
    (3, 'Mill Street Bakers', 'Ada Brook', 'Purchasing Agent', '88 Mill Street', 'Leeds', 'West Yorks',
        'LS1 4AB', 'UK', '0113 496 0000', NULL, NULL);

INSERT INTO Products (ProductID, ProductName, SupplierID, CategoryID, QuantityPerUnit, UnitPrice,
                      UnitsInStock, UnitsOnOrder, ReorderLevel, Discontinued) VALUES
    (1, 'Apple Juice', 1, 1, '12 x 1 l bottles', 14.5, 40, 0, 10, 0),
    (2, 'Pear Cider', 1, 1, '24 x 0.33 l bottles', 21.75, 12, 24, 15, 0),
    (3, 'Heather Honey', 2, 2, '6 x 500 g jars', 32, 25, 0, 5, 0),
    (4, 'Plum Jam', 2, 2, '12 x 350 g jars', 18.4, 0, 30, 10, 1),
    (5, 'Rye Loaf', 3, 3, '10 loaves', 9.95, 60, 0, 20, 0),
    (6, 'Oat Biscuits', 3, 3, '20 x 200 g packs', 11.2, 35, 10, 10, 0);

INSERT INTO Customers (CustomerID, CompanyName, ContactName, ContactTitle, Address, City, Region,
                       PostalCode, Country, Phone, Fax, [Phone 2], [Fax 2], [Cell Phone],
                       [Cell Phone 2]) VALUES
    ('BLUEH', 'Blue Heron Deli', 'Lena Voss', 'Owner', '3 Harbour Street', 'Hamburg', NULL,
        '20457', 'Germany', '040-111222', '040-111223', NULL, NULL, '0170-555111', NULL),
    ('CORNR', 'Corner Pantry', 'Paul Ames', 'Purchasing Manager', '210 Elm Avenue', 'Portland', 'OR',
        '97205', 'USA', '(503) 555-0101', NULL, '(503) 555-0102', NULL, NULL, NULL),
    ('GRNLF', 'Green Leaf Market', 'Sofia Moreno', 'Sales Representative', 'Calle Mayor 15', 'Madrid', NULL,
        '28013', 'Spain', '91 555 01 01', '91 555 01 02', NULL, NULL, '600 555 101', '600 555 102'),
    ('TIDEW', 'Tidewater Foods', 'Noah Clark', 'Accounting Manager', '9 Quay Road', 'Cork', NULL,
        'T12 X1Y2', 'Ireland', '021 455 0000', NULL, NULL, '021 455 0001', NULL, NULL);

INSERT INTO Shippers (ShipperID, CompanyName, Phone) VALUES
    (1, 'Swift Parcel', '(503) 555-0199'),
    (2, 'Northline Freight', '(503) 555-0142'),
    (3, 'Harbour Couriers', '(503) 555-0177');

INSERT INTO Employees (EmployeeID, LastName, FirstName, Title, TitleOfCourtesy, BirthDate, HireDate,
                       Address, City, Region, PostalCode, Country, HomePhone, Extension, Notes,
                       ReportsTo) VALUES
    (1, 'Hartley', 'Irene', 'Sales Manager', 'Ms.', '1970-03-14 00:00:00', '2015-06-01 00:00:00',
        '14 Linden Court', 'Seattle', 'WA', '98101', 'USA', '(206) 555-0110', '101',
        'Leads the sales team.', NULL),
    (2, 'Okafor', 'Daniel', 'Sales Representative', 'Mr.', '1985-11-02 00:00:00', '2018-09-17 00:00:00',
        '7 Pine Street', 'Tacoma', 'WA', '98402', 'USA', '(253) 555-0120', '102',
        'Looks after the northern customers.', 1),
    (3, 'Berg', 'Anna', 'Sales Representative', 'Ms.', '1990-05-23 00:00:00', '2020-01-06 00:00:00',
        '22 Bay View', 'Seattle', 'WA', '98109', 'USA', '(206) 555-0130', '103',
        NULL, 1);

INSERT INTO Orders (OrderID, CustomerID, EmployeeID, OrderDate, RequiredDate, ShippedDate, OrderTime,
                    ShipVia, Freight, ShipName, ShipAddress, ShipCity, ShipRegion, ShipPostalCode,
                    ShipCountry) VALUES
    (1, 'BLUEH', 2, '2025-02-03 00:00:00', '2025-02-17 00:00:00', '2025-02-06 00:00:00',
        '1800-01-01 09:15:00', 1, 12.4, 'Blue Heron Deli', '3 Harbour Street', 'Hamburg', NULL,
        '20457', 'Germany'),
    (2, 'CORNR', 3, '2025-02-10 00:00:00', '2025-02-24 00:00:00', NULL,
        '1800-01-01 14:40:00', 2, 30.05, 'Corner Pantry', '210 Elm Avenue', 'Portland', 'OR',
        '97205', 'USA'),
    (3, 'GRNLF', 1, '2025-03-01 00:00:00', '2025-03-15 00:00:00', '2025-03-04 00:00:00',
        '1800-01-01 11:05:30', 3, 8.9, 'Green Leaf Market', 'Calle Mayor 15', 'Madrid', NULL,
        '28013', 'Spain');

INSERT INTO [Order Details] (OrderID, ProductID, UnitPrice, Quantity, Discount) VALUES
    (1, 1, 14.5, 10, 0),
    (1, 3, 32, 4, 0.05),
    (2, 2, 21.75, 12, 0),
    (2, 5, 9.95, 20, 0.1),
    (3, 6, 11.2, 15, 0);

INSERT INTO [Order Detail SerialNumbers] (SerialNumber, ProductID, OrderID) VALUES
    ('HH-2025-0001', 3, 1),
    ('HH-2025-0002', 3, 1),
    ('PC-2025-0101', 2, 2);

INSERT INTO [Order Detail Color] (LineID, OrderID, ProductID, Color, Qty) VALUES
    (1, 1, 1, 'Green', 6),
    (2, 1, 1, 'Red', 4),
    (3, 2, 2, 'Blue', 12);

INSERT INTO [_Users] (UserID, Username, [Password]) VALUES
    (1, 'admin', 'admin'),
    (2, 'sales', 'sales'),
    (3, 'viewer', 'viewer');

INSERT INTO [_Groups] (UserGroupID, UserGroupName, AdminGroup) VALUES
    (1, 'Administrators', 1),
    (2, 'Sales', 0),
    (3, 'Readers', 0);

INSERT INTO [_UserGroups] (UserID, UserGroupID) VALUES
    (1, 1),
    (2, 2),
    (3, 3);

INSERT INTO [_Privileges] (UserGroupID, ObjectName, ReadOK, WriteOK, DeleteOK, InsertOK) VALUES
    (2, 'Order', 1, 1, 1, 1),
    (2, 'Orders', 1, 1, 1, 1),
    (2, 'OrderDetail', 1, 1, 1, 1),
    (2, 'Customer', 1, 1, 0, 1),
    (3, 'Category', 1, 0, 0, 0),
    (3, 'Categories', 1, 0, 0, 0),
    (3, 'Product', 1, 0, 0, 0),
    (3, 'Products', 1, 0, 0, 0),
    (3, 'OrderDetail', 1, 0, 0, 0),
    (3, 'OrderDetails', 1, 0, 0, 0);

INSERT INTO [_LogEntry] (UserID, ActionTaken, ActionObject, LogDate) VALUES
    (1, 1, 'Categories', '2025-03-01 08:00:00'),
    (1, 4, 'Category', '2025-03-01 08:02:10'),
    (2, 2, 'Order', '2025-03-01 09:30:45');

COMMIT;
