-- MariaDB schema of the headquarters database: the tables that 015 RALVELIX.Pos maps.
-- scripts/start-services loads it into database `rmshq`; the SQL Server stand-in (stubs/SqlServer)
-- hands the suite's T-SQL to it. Plainest working form: SQL Server types mapped to MariaDB ones
-- (Bit -> BOOLEAN, Money -> DECIMAL(19,4), NVarChar -> VARCHAR, NText -> LONGTEXT,
-- UniqueIdentifier -> CHAR(36)), NOT NULL columns with a zero or empty default; a rowversion
-- column is BINARY(8), set from one sequence by triggers on every insert and update, so that
-- LINQ to SQL's concurrency check works.

CREATE SEQUENCE rowversion_seq;
CREATE FUNCTION NEXT_ROWVERSION() RETURNS BINARY(8) NOT DETERMINISTIC
  RETURN UNHEX(LPAD(HEX(NEXTVAL(rowversion_seq)), 16, '0'));

CREATE TABLE `HQUser` (
  `ID` INT NOT NULL AUTO_INCREMENT,
  `Account` VARCHAR(30) NULL,
  `UserName` VARCHAR(50) NULL,
  `Password` VARCHAR(20) NULL,
  `UserPrivileges` INT NULL,
  `DBTimeStamp` BINARY(8) NULL,
  `SecurityLevel` INT NOT NULL DEFAULT 0,
  `EmailAddress` VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (`ID`)
);

CREATE TRIGGER `HQUser_DBTimeStamp_insert` BEFORE INSERT ON `HQUser` FOR EACH ROW SET NEW.`DBTimeStamp` = NEXT_ROWVERSION();

CREATE TRIGGER `HQUser_DBTimeStamp_update` BEFORE UPDATE ON `HQUser` FOR EACH ROW SET NEW.`DBTimeStamp` = NEXT_ROWVERSION();

