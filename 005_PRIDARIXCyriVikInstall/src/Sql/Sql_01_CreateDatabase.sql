-- Creates the order program's database. {0} is the catalogue.
CREATE DATABASE [{0}]
