-- Deletes the order program's database. {0} is the catalogue.
IF EXISTS (SELECT name FROM master.sys.sysdatabases WHERE name = N'{0}') DROP DATABASE [{0}]
