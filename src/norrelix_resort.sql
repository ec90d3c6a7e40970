-- Database of the resort's data-entry program: the tables and columns its forms name, and the
-- user of the default connection string (SettingsStore.norrelix_resortConnectionString).
CREATE DATABASE IF NOT EXISTS norrelix_resort;
USE norrelix_resort;

CREATE TABLE IF NOT EXISTS Cafe (
    Cafe_ID VARCHAR(20) NOT NULL PRIMARY KEY,
    Cafe_Name VARCHAR(100),
    Cafe_Package VARCHAR(100),
    Cafe_Price DECIMAL(10, 2)
);

CREATE TABLE IF NOT EXISTS Reservation (
    Reser_ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    Reser_Qty INT
);

CREATE USER IF NOT EXISTS 'norrelix'@'localhost' IDENTIFIED BY 'norrelix';
GRANT ALL PRIVILEGES ON norrelix_resort.* TO 'norrelix'@'localhost';
