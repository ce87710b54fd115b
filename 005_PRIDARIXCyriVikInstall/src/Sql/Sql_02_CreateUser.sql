-- Creates the program's SQL login and its user in the database, as owner of the database.
-- {0} is the user, {1} the password, {2} the catalogue.
IF NOT EXISTS (SELECT name FROM master.sys.syslogins WHERE name = N'{0}')
  CREATE LOGIN [{0}] WITH PASSWORD = N'{1}', DEFAULT_DATABASE = [{2}], CHECK_POLICY = OFF
USE [{2}]
CREATE USER [{0}] FOR LOGIN [{0}]
ALTER ROLE db_owner ADD MEMBER [{0}]
