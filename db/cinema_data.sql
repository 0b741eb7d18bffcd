-- The cinema_data database: the tickets that NFC Device sells (uSP_Insert) and Cinema Entrance
-- redeems (uSP_find). Load with: mariadb < db/cinema_data.sql
CREATE DATABASE IF NOT EXISTS cinema_data;
USE cinema_data;

CREATE TABLE IF NOT EXISTS tickets (
    ReceiptNum INT AUTO_INCREMENT PRIMARY KEY,
    FirstName VARCHAR(50) NOT NULL,
    LastName VARCHAR(50) NOT NULL,
    Addr VARCHAR(100) NOT NULL,
    Movie VARCHAR(100) NOT NULL,
    Redeemed TINYINT NOT NULL DEFAULT 0
);

DELIMITER //

-- Sells one ticket; ReceiptNum gets its receipt number, from 1 up.
DROP PROCEDURE IF EXISTS uSP_Insert //
CREATE PROCEDURE uSP_Insert(IN FirstName VARCHAR(50), IN LastName VARCHAR(50), IN Addr VARCHAR(100),
                            IN Movie VARCHAR(100), OUT ReceiptNum INT)
BEGIN
    INSERT INTO tickets (FirstName, LastName, Addr, Movie) VALUES (FirstName, LastName, Addr, Movie);
    SET ReceiptNum = LAST_INSERT_ID();
END //

-- Redeems a ticket: Result is 1 when it exists and was not redeemed yet (it is now), else 0.
DROP PROCEDURE IF EXISTS uSP_find //
CREATE PROCEDURE uSP_find(IN ReceiptNum INT, OUT Result INT)
BEGIN
    UPDATE tickets SET Redeemed = 1 WHERE tickets.ReceiptNum = ReceiptNum AND Redeemed = 0;
    SET Result = ROW_COUNT();
END //

DELIMITER ;
