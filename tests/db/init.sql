-- Test database for the tests that reach MariaDB (MySQL kind and ODBC kind).
CREATE DATABASE IF NOT EXISTS selvirix_test;
CREATE USER IF NOT EXISTS 'selvirix'@'localhost' IDENTIFIED BY 'selvirix';
CREATE USER IF NOT EXISTS 'selvirix'@'127.0.0.1' IDENTIFIED BY 'selvirix';
GRANT ALL ON selvirix_test.* TO 'selvirix'@'localhost';
GRANT ALL ON selvirix_test.* TO 'selvirix'@'127.0.0.1';
USE selvirix_test;
DROP VIEW IF EXISTS oslo_customers;
DROP TABLE IF EXISTS customers;
DROP TABLE IF EXISTS customers_b;
CREATE TABLE customers (id INT PRIMARY KEY, name VARCHAR(40), city VARCHAR(40) NULL, joined DATE, amount DECIMAL(10,2));
INSERT INTO customers VALUES
 (1,'Ann','Oslo','2020-01-05',10.50),(2,'Bob','Paris','2021-03-10',20.00),(3,'Cid',NULL,'2021-03-10',5.25),
 (4,'Dee','Oslo','2022-07-01',99.99),(5,'Eve','Rome','2023-11-30',0.00);
CREATE TABLE customers_b LIKE customers;
INSERT INTO customers_b VALUES
 (1,'Ann','Oslo','2020-01-05',10.50),(2,'Bobby','Paris','2021-03-10',20.00),(3,'Cid',NULL,'2021-03-10',5.25),
 (5,'Eve','Rome','2023-11-30',0.00),(6,'Fay','Lima','2024-02-02',7.00);
CREATE VIEW oslo_customers AS SELECT id, name FROM customers WHERE city = 'Oslo';
DROP TABLE IF EXISTS scratch;
CREATE TABLE scratch (id INT PRIMARY KEY, v INT);
INSERT INTO scratch VALUES (1,0),(2,0);
