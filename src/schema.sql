-- The database of the program (database.sdf): the tables and columns that the forms read and write.
CREATE TABLE warehouse (productID nvarchar(50) NOT NULL PRIMARY KEY, productName nvarchar(255), price money, quantity int, inTransiT int, NDS int, measure nvarchar(50));
CREATE TABLE clients (clientID nvarchar(50) NOT NULL PRIMARY KEY, clientName nvarchar(255), clientEmail nvarchar(255), discount int, clientAdress nvarchar(255), clientBank nvarchar(255));
CREATE TABLE pending (productID nvarchar(50), productName nvarchar(255), quantity int, price money, customer nvarchar(50), customerName nvarchar(255), nds int, measure nvarchar(50), clientAdress nvarchar(255), clientBank nvarchar(255), reserveDate datetime, orderN nvarchar(50));
CREATE TABLE reserved (productID nvarchar(50), productName nvarchar(255), quantity int, price money, customer nvarchar(50), customerName nvarchar(255), reserveDate datetime, orderN nvarchar(50), paided int);
CREATE TABLE sold (productID nvarchar(50), productName nvarchar(255), quantity int, price money, customer nvarchar(50), customerName nvarchar(255), reserveDate datetime, orderN nvarchar(50));
CREATE TABLE cancelled (productID nvarchar(50), productName nvarchar(255), quantity int, price money, customer nvarchar(50), customerName nvarchar(255), reserveDate datetime, orderN nvarchar(50));
