-- The databases, tables and user that the program's queries name, with only the columns they use.

-- mySQLModule selects this database before each statement; its queries name their tables in full.
CREATE DATABASE IF NOT EXISTS telranorOrderTestDB;

CREATE DATABASE IF NOT EXISTS telranorTesterDB;
CREATE TABLE IF NOT EXISTS telranorTesterDB.telranorSalesPackingTbl (
    PackingCode VARCHAR(50),
    `Data` DATETIME,
    MAXIMUM_SN TEXT,
    MAXIMUM_Cnt INT,
    Alto_Serial TEXT,
    Alto_Cnt INT
);
CREATE TABLE IF NOT EXISTS telranorTesterDB.telranorCartridgeTbl (
    Product_SN VARCHAR(50),
    Ct_Abroad VARCHAR(50),
    P3_DateTime DATETIME
);
CREATE TABLE IF NOT EXISTS telranorTesterDB.telranorNonTDTbl (
    Product_SN VARCHAR(50),
    Ct_Abroad VARCHAR(50),
    P3_DateTime DATETIME
);
CREATE TABLE IF NOT EXISTS telranorTesterDB.telranorDeviceTbl (
    Product_SN VARCHAR(50),
    Abroad VARCHAR(50),
    `DateTime` DATETIME
);
CREATE TABLE IF NOT EXISTS telranorTesterDB.telranorProductTbl (
    Product_SN VARCHAR(50),
    FaceCart_SN VARCHAR(50),
    EyeCart_SN VARCHAR(50)
);
CREATE TABLE IF NOT EXISTS telranorTesterDB.telranorProdList (
    ItemCode VARCHAR(50),
    ItemName VARCHAR(100),
    ModelNum VARCHAR(10),
    TypeNum VARCHAR(10),
    ColorNum VARCHAR(10)
);

CREATE DATABASE IF NOT EXISTS telranorOrderDB;
CREATE TABLE IF NOT EXISTS telranorOrderDB.telranorOrderTbl (
    `DATE` DATE,
    Order_Code VARCHAR(50),
    Account_Name VARCHAR(100),
    Orderer_Name VARCHAR(100),
    Receiver_Name VARCHAR(100),
    Phone_Number VARCHAR(50),
    Address VARCHAR(255),
    Refer VARCHAR(255),
    Shipment_Date DATE,
    Item_Code VARCHAR(50),
    Item_Name VARCHAR(100),
    Item_Count INT,
    Invoice_Number VARCHAR(50),
    Packing_Code VARCHAR(50),
    Serial_Number TEXT
);

-- The registration database that SSHModule reaches through the tunnel.
CREATE DATABASE IF NOT EXISTS welnodex;
CREATE TABLE IF NOT EXISTS welnodex.fm_genuine (
    seq INT AUTO_INCREMENT PRIMARY KEY,
    model_code VARCHAR(50),
    model VARCHAR(100),
    invoice_number VARCHAR(50),
    packing_sn VARCHAR(50),
    body_sn VARCHAR(50),
    face_sn VARCHAR(50),
    eye_sn VARCHAR(50),
    buy_rental VARCHAR(50),
    country_code VARCHAR(50),
    manufacture_date DATE,
    buy_date DATE,
    sales_store VARCHAR(100),
    sales_order_no VARCHAR(50),
    order_name VARCHAR(100),
    recipient_name VARCHAR(100),
    order_hp VARCHAR(50),
    order_address VARCHAR(255),
    note VARCHAR(255)
);
CREATE USER IF NOT EXISTS 'db_user'@'localhost' IDENTIFIED BY 'YOUR_DB_PASSWORD';
GRANT ALL PRIVILEGES ON welnodex.* TO 'db_user'@'localhost';
