-- SQL Server's stand-in: the AdventureWorks and Northwind tables that the program reads, in
-- PostgreSQL. Loaded as the postgres user by stubs/start-database; it drops and recreates all.
DROP DATABASE IF EXISTS adventureworks WITH (FORCE);
DROP DATABASE IF EXISTS northwind WITH (FORCE);
DROP ROLE IF EXISTS ioc;
CREATE ROLE ioc LOGIN PASSWORD 'ioc';
CREATE DATABASE adventureworks OWNER ioc;
CREATE DATABASE northwind OWNER ioc;

\connect adventureworks
SET ROLE ioc;
CREATE SCHEMA HumanResources;
CREATE SCHEMA Person;
CREATE TABLE Person.Contact (ContactID int PRIMARY KEY, FirstName text, LastName text);
CREATE TABLE HumanResources.Employee (EmployeeID int PRIMARY KEY, ContactID int REFERENCES Person.Contact, Title text, HireDate timestamp);
INSERT INTO Person.Contact VALUES (1209, 'Guy', 'Gilbert'), (1030, 'Kevin', 'Brown'), (1002, 'Roberto', 'Tamburello');
INSERT INTO HumanResources.Employee VALUES (1, 1209, 'Production Technician - WC60', '1996-07-31'), (2, 1030, 'Marketing Assistant', '1997-02-26'), (3, 1002, NULL, '1997-12-12');

\connect northwind
SET ROLE ioc;
CREATE TABLE Employees (EmployeeID int PRIMARY KEY, FirstName text, LastName text, Title text, HireDate timestamp);
INSERT INTO Employees VALUES (1, 'Nancy', 'Davolio', 'Sales Representative', '1992-05-01'), (2, 'Andrew', 'Fuller', NULL, '1992-08-14'), (3, 'Janet', 'Leverling', 'Sales Representative', '1992-04-01');
