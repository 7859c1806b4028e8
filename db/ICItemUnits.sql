-- The company database of the Item Units screen. Load as root: mysql < db/ICItemUnits.sql
CREATE DATABASE IF NOT EXISTS itemunits;
CREATE USER IF NOT EXISTS 'itemunits'@'localhost' IDENTIFIED BY 'itemunits';
GRANT ALL ON itemunits.* TO 'itemunits'@'localhost';
USE itemunits;
CREATE TABLE IF NOT EXISTS ICItemUnits (
	itemunitcode int NOT NULL PRIMARY KEY,
	itemunitdesc varchar(50),
	inactive int,
	iscancel int
);
