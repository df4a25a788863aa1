-- Stand-in server's sample: the database `sample` and the SQL login sample_login (password
-- sample-pw), loaded afresh by stubs/server.sh. See README.md.
DROP DATABASE IF EXISTS sample;
CREATE DATABASE sample;
USE sample;

CREATE TABLE customers (
  id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  email VARCHAR(100) NOT NULL UNIQUE,
  name VARCHAR(50) COLLATE utf8mb4_bin NOT NULL,
  city VARCHAR(50),
  KEY ix_city (city)
);

CREATE TABLE orders (
  id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  customer_id INT NOT NULL,
  total DECIMAL(10,2) NOT NULL DEFAULT 0,
  CONSTRAINT fk_orders_customer FOREIGN KEY (customer_id) REFERENCES customers (id)
);

CREATE VIEW customer_totals AS
  SELECT c.name, SUM(o.total) AS total FROM customers c JOIN orders o ON o.customer_id = c.id GROUP BY c.name;

CREATE PROCEDURE orders_of(IN cust INT) SELECT * FROM orders WHERE customer_id = cust;

CREATE FUNCTION order_count(cust INT) RETURNS INT READS SQL DATA
  RETURN (SELECT COUNT(*) FROM orders WHERE customer_id = cust);

CREATE TRIGGER orders_no_negative BEFORE INSERT ON orders
  FOR EACH ROW SET NEW.total = GREATEST(NEW.total, 0);

CREATE EVENT purge_empty_orders ON SCHEDULE EVERY 1 DAY ENABLE
  DO DELETE FROM orders WHERE total = 0;

CREATE EVENT weekly_report ON SCHEDULE EVERY 1 WEEK DISABLE
  DO SELECT COUNT(*) FROM orders;

DROP USER IF EXISTS sample_login;
CREATE USER sample_login IDENTIFIED BY 'sample-pw';
GRANT SELECT, INSERT ON sample.customers TO sample_login;
