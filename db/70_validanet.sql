-- ValidaNET: what the SQL Server stand-in needs to run its installer's T-SQL (the catalogue views sys.columns,
-- syscolumns and sysobjects and the functions OBJECT_ID and COL_LENGTH, in each database the statements use;
-- COL_LENGTH counts bytes of NVARCHAR, two a character), the old menu table dbDBFILE01 and the client
-- configuration in Estuder; the digital documents' books with the columns their data layer reads, the file
-- attachments, the receiving interface settings and the import folders in the general configuration.
CREATE OR REPLACE VIEW sys.columns AS
  SELECT COLUMN_NAME AS name, CRC32(LOWER(CONCAT(TABLE_SCHEMA, '.', TABLE_NAME))) AS object_id FROM information_schema.COLUMNS;
USE Estuder;
CREATE FUNCTION IF NOT EXISTS OBJECT_ID(pName VARCHAR(256)) RETURNS BIGINT DETERMINISTIC RETURN CRC32(LOWER(CONCAT(DATABASE(), '.', pName)));
CREATE TABLE IF NOT EXISTS dbDBFILE01 (
  Id INT AUTO_INCREMENT PRIMARY KEY, DESCCT01 VARCHAR(200) NULL, DESCLG01 INT NULL DEFAULT 0, TIPO01 INT NULL,
  ARCHIVO01 VARCHAR(255) NULL, PARAM01 VARCHAR(500) NULL, ProgramCode VARCHAR(50) NULL
);
CREATE TABLE IF NOT EXISTS ClientConfiguration (Clave VARCHAR(100) PRIMARY KEY, Valor VARCHAR(500) NULL);
USE eBook;
CREATE FUNCTION IF NOT EXISTS OBJECT_ID(pName VARCHAR(256)) RETURNS BIGINT DETERMINISTIC RETURN CRC32(LOWER(CONCAT(DATABASE(), '.', pName)));
CREATE FUNCTION IF NOT EXISTS COL_LENGTH(pTable VARCHAR(128), pColumn VARCHAR(128)) RETURNS INT DETERMINISTIC
  RETURN (SELECT CHARACTER_MAXIMUM_LENGTH * 2 FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = LOWER(pTable) AND COLUMN_NAME = pColumn);
CREATE OR REPLACE VIEW syscolumns AS
  SELECT COLUMN_NAME AS name, CRC32(LOWER(CONCAT(TABLE_SCHEMA, '.', TABLE_NAME))) AS id FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = 'ebook';
CREATE OR REPLACE VIEW sysobjects AS
  SELECT CRC32(LOWER(CONCAT(TABLE_SCHEMA, '.', TABLE_NAME))) AS id, TABLE_NAME AS name FROM information_schema.TABLES WHERE TABLE_SCHEMA = 'ebook';
CREATE TABLE IF NOT EXISTS Digital_Documentos (
  Id INT AUTO_INCREMENT PRIMARY KEY, ClavePropietario VARCHAR(50) NULL, NoControl VARCHAR(50) NULL, NoOrden VARCHAR(50) NULL,
  NoRemision VARCHAR(50) NULL, ClavePadre VARCHAR(50) NULL, ClaveDocto VARCHAR(50) NULL, FileFullName VARCHAR(500) NULL,
  FileData LONGBLOB NULL, Observaciones TEXT NULL, Eliminado TINYINT(1) NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS Digital_Notes (
  Id INT AUTO_INCREMENT PRIMARY KEY, NUM_EMPRESA VARCHAR(50) NULL, NoControl VARCHAR(50) NULL, Id_Digital_Doc INT NULL, Observaciones TEXT NULL
);
CREATE TABLE IF NOT EXISTS Digital_Config (Id INT AUTO_INCREMENT PRIMARY KEY, DirectorioEntra VARCHAR(500) NULL, FileExtension VARCHAR(20) NULL);
CREATE TABLE IF NOT EXISTS Digital_DoctosTipos (
  Id INT AUTO_INCREMENT PRIMARY KEY, ClavePadre VARCHAR(50) NULL, ClaveDocto VARCHAR(50) NULL, Descripcion VARCHAR(255) NULL, ClaveEquivalenc VARCHAR(50) NULL
);
CREATE TABLE IF NOT EXISTS DocumentsMenu (Id INT AUTO_INCREMENT PRIMARY KEY, ProBanSec VARCHAR(50) NULL, DocSec VARCHAR(50) NULL, DesDocto VARCHAR(255) NULL);
CREATE TABLE IF NOT EXISTS DigitalSat (Id INT AUTO_INCREMENT PRIMARY KEY, IdDD INT NULL, Evento VARCHAR(255) NULL);
CREATE TABLE IF NOT EXISTS FileAttach (
  Id INT AUTO_INCREMENT PRIMARY KEY, ProgramSec VARCHAR(50) NULL, IdSec INT NULL, FileName VARCHAR(255) NULL,
  FileData LONGBLOB NULL, ContentType VARCHAR(100) NULL, AttachDate DATETIME NULL
);
CREATE TABLE IF NOT EXISTS InterfaseBetaConfig (
  Id INT AUTO_INCREMENT PRIMARY KEY, SendResultsToSuppliers TINYINT(1) NOT NULL DEFAULT 0, SendResultEmail TINYINT(1) NOT NULL DEFAULT 0, EmailForResults VARCHAR(500) NULL,
  ImportPath VARCHAR(500) NULL, ProcessedPath VARCHAR(500) NULL, OrdenarProcesadosPor INT NULL, AutoStart TINYINT(1) NOT NULL DEFAULT 0, CloseWhenFinish TINYINT(1) NOT NULL DEFAULT 0
);
INSERT IGNORE INTO MAESTRA (Nombre, Descripcion, TablaEncabezado) VALUES
  ('Digital_Documentos', 'Documentos digitales', 'Digital_Documentos'), ('Digital_Notes', 'Notas y/u Observaciones', 'Digital_Notes'),
  ('Digital_Config', 'Configuración del digitalizador', 'Digital_Config'), ('Digital_DoctosTipos', 'Tipos de documentos', 'Digital_DoctosTipos'),
  ('DocumentsMenu', 'Catálogo de documentos', 'DocumentsMenu'), ('DigitalSat', 'Eventos SAT de documentos', 'DigitalSat'),
  ('FileAttach', 'Archivos anexos', 'FileAttach'), ('InterfaseBetaConfig', 'Interfase de recepción', 'InterfaseBetaConfig');
INSERT INTO Digital_Config (DirectorioEntra, FileExtension) SELECT '/tmp/digitalizador', '.pdf' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM Digital_Config);
INSERT INTO Digital_DoctosTipos (ClavePadre, ClaveDocto, Descripcion, ClaveEquivalenc)
  SELECT t.* FROM (SELECT 'FactRecibidas' AS p, 'XML' AS d, 'Factura recibida (XML)' AS s, 'FR-XML' AS e UNION ALL SELECT 'FactRecibidas', 'PDF', 'Factura recibida (PDF)', 'FR-PDF') t
  WHERE NOT EXISTS (SELECT 1 FROM Digital_DoctosTipos);
INSERT INTO DocumentsMenu (ProBanSec, DocSec, DesDocto)
  SELECT t.* FROM (SELECT 'PRO010101AB1' AS o, 'FactRecibidas' AS d, 'Facturas recibidas' AS s UNION ALL SELECT 'PRO010101AB1', 'PDF', 'Factura recibida (PDF)') t
  WHERE NOT EXISTS (SELECT 1 FROM DocumentsMenu);
INSERT INTO InterfaseBetaConfig (SendResultsToSuppliers, SendResultEmail, EmailForResults)
  SELECT 1, 1, 'admin@lorvavex.local' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM InterfaseBetaConfig);
ALTER TABLE GeneralConfig ADD COLUMN IF NOT EXISTS ImportedDirectory VARCHAR(500) NULL, ADD COLUMN IF NOT EXISTS ImportInputDirectory VARCHAR(500) NULL,
  ADD COLUMN IF NOT EXISTS ValidateXMLforWebService TINYINT(1) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS ValidarSoloEnSAT TINYINT(1) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS IsPDFRequired TINYINT(1) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS IsDigitalizadorValidaNET TINYINT(1) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ImportProcessSortBy INT NULL, ADD COLUMN IF NOT EXISTS ValInterna VARCHAR(128) NULL, ADD COLUMN IF NOT EXISTS FormatOutputName VARCHAR(255) NULL,
  ADD COLUMN IF NOT EXISTS ValListas VARCHAR(255) NULL, ADD COLUMN IF NOT EXISTS OldDaysAllowedForImport INT NULL, ADD COLUMN IF NOT EXISTS AllowImportUnauthorized TINYINT(1) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ImportCFDIdentity TINYINT(1) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS IsAutomaticSending2Guardata TINYINT(1) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS IdSINFProject INT NULL;
UPDATE GeneralConfig SET ImportedDirectory = '/tmp/validanet/importadas', ImportInputDirectory = '/tmp/validanet/entrada' WHERE ImportedDirectory IS NULL;
-- The supplier of the seed received invoices, with the mailbox its import results go to.
INSERT INTO Supplier (Rfc, Email) SELECT 'PRO010101AB1', 'facturas@proveedoruno.example' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM Supplier WHERE Rfc = 'PRO010101AB1');
-- The import sessions' log (RECEIVECFD) and the report "ReporteDeImportacion" over it that ValidaNET's menu opens.
CREATE TABLE IF NOT EXISTS ImportCFD (
  Id INT AUTO_INCREMENT PRIMARY KEY, Sesion DATETIME NULL, FileName VARCHAR(255) NULL, UUID VARCHAR(36) NULL, EmisorRFC VARCHAR(13) NULL,
  IsValid TINYINT(1) NOT NULL DEFAULT 0, Imported TINYINT(1) NOT NULL DEFAULT 0, ResultMessage TEXT NULL
);
INSERT IGNORE INTO MAESTRA (Nombre, Descripcion, TablaEncabezado) VALUES ('ImportCFD', 'Importaciones de CFD', 'ImportCFD');
CREATE PROCEDURE IF NOT EXISTS spReporteDeImportacion()
  SELECT Id, Sesion, FileName, UUID, EmisorRFC, IsValid, Imported, ResultMessage FROM ImportCFD ORDER BY Id DESC;
INSERT INTO Reportes (Nombre, Descripcion, Procedimiento)
  SELECT 'ReporteDeImportacion', 'Importaciones realizadas', 'spReporteDeImportacion' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM Reportes WHERE Nombre = 'ReporteDeImportacion');
