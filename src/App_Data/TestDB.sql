-- TestDB: the tables that the business objects in M01..M04 load, columns as in each
-- CreateTableSchema. Column names are quoted so that they keep their case.
CREATE SCHEMA IF NOT EXISTS M01;
CREATE SCHEMA IF NOT EXISTS M02;
CREATE SCHEMA IF NOT EXISTS M03;
CREATE SCHEMA IF NOT EXISTS M04;
CREATE TABLE IF NOT EXISTS M01.Table01 ("t01ID" integer PRIMARY KEY, "t01Col1" varchar(50), "t01Col2" boolean);
CREATE TABLE IF NOT EXISTS M02.Table02 ("t02ID" integer PRIMARY KEY, "t01ID" integer, "t02Col1" varchar(50), "t02Col2" boolean);
CREATE TABLE IF NOT EXISTS M03.Table03 ("t03ID" integer PRIMARY KEY, "t01ID" integer, "t03Col1" varchar(50), "t03Col02" boolean);
CREATE TABLE IF NOT EXISTS M04.Table04 ("t04ID" integer PRIMARY KEY, "t01ID" integer, "t04Col1" varchar(50), "t04Col2" boolean);
