-- Stand-in for the Access file Sample.mdb: the database Sample in MariaDB, reached through ODBC
-- (driver "MariaDB Unicode"), with a few sample rows and the program's login.
CREATE DATABASE IF NOT EXISTS Sample CHARACTER SET utf8mb4;
USE Sample;
DROP TABLE IF EXISTS 購入リスト, 商品, BuyList;

CREATE TABLE 購入リスト (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  商品コード VARCHAR(50),
  商品名 VARCHAR(50),
  単価 INT,
  数量 INT,
  購入先名 VARCHAR(50),
  購入日 DATETIME
);

CREATE TABLE 商品 (
  商品コード VARCHAR(50) PRIMARY KEY,
  商品名 VARCHAR(50),
  単価 INT
);

CREATE TABLE BuyList (
  商品コード VARCHAR(50),
  商品名 VARCHAR(50),
  単価 INT,
  数量 INT,
  購入先名 VARCHAR(50),
  購入日 DATETIME
);

INSERT INTO 商品 VALUES
  ('A001', 'りんご', 120),
  ('A002', 'みかん', 80),
  ('A003', 'ぶどう', 300);

INSERT INTO 購入リスト (商品コード, 商品名, 単価, 数量, 購入先名, 購入日) VALUES
  ('A001', 'りんご', 120, 10, '青果市場', '2004-04-01'),
  ('A002', 'みかん', 80, 20, '山田商店', '2004-04-02'),
  ('A003', 'ぶどう', 300, 5, '青果市場', '2004-04-05');

INSERT INTO BuyList
  SELECT 商品コード, 商品名, 単価, 数量, 購入先名, 購入日 FROM 購入リスト ORDER BY ID;

CREATE USER IF NOT EXISTS 'datanavi'@'localhost' IDENTIFIED BY 'datanavi';
GRANT ALL PRIVILEGES ON Sample.* TO 'datanavi'@'localhost';
