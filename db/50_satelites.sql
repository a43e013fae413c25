-- The satellites CancelaNET's viewers search for an invoice (SatelliteLauncher):
--   project 1 (eBook): Facturak's issued comprobantes (book "Comprobantes", Id 42, the book OPCIONCN081 opens),
--     ValidaNET's received ones (book "RecibidasConPago"), AuditaNET's copy of the SAT's (book "gMaestraSAT"),
--     the attachments (book "ArchivosAdjuntos"), the CFDI types (book "TipoOperacion") and AuditaNET's reports;
--   project 2 (database Guardata, its own system database): Guardata's archive (book "gMaestra") and its reports.
-- Each report is a row of the book "Reportes" naming the procedure that gives its data (ids of the records).
USE eBook;
INSERT IGNORE INTO Proyectos VALUES (2, 'Guardata local', '', '',
  '127.0.0.1', 'lorvavex', 'lorvavex', 'Guardata', '127.0.0.1', 'lorvavex', 'lorvavex', 'Estuder',
  '127.0.0.1', 'lorvavex', 'lorvavex', 'Pass');
-- The CFDI version Facturak issues (CLS_GeneralConfigInfo.eCFDVersion: 1 = 3.3, 2 = 4.0); it picks the carta porte screen.
ALTER TABLE GeneralConfig ADD COLUMN IF NOT EXISTS CFDVersion INT NULL;
UPDATE GeneralConfig SET CFDVersion = 2 WHERE CFDVersion IS NULL;
CREATE TABLE IF NOT EXISTS Comprobantes (
  Id INT AUTO_INCREMENT PRIMARY KEY, UUID VARCHAR(36) NULL, Version VARCHAR(5) NULL, Serie VARCHAR(25) NULL,
  Folio VARCHAR(40) NULL, Fecha DATETIME NULL, EmisorRFC VARCHAR(13) NULL, EmisorNombre VARCHAR(255) NULL,
  ReceptorRfc VARCHAR(13) NULL, ReceptorNombre VARCHAR(255) NULL, Moneda VARCHAR(3) NULL, Total DOUBLE NULL,
  Xml MEDIUMTEXT NULL, AcuseCancelacion TEXT NULL, OperationType INT NULL, OperationId INT NULL, OperationBookId INT NULL
);
CREATE TABLE IF NOT EXISTS ComprobantesRecibidos LIKE Comprobantes;
CREATE TABLE IF NOT EXISTS gMaestraSAT (
  ID INT AUTO_INCREMENT PRIMARY KEY, UUID VARCHAR(36) NULL, XML MEDIUMTEXT NULL, AcuseCancelado TEXT NULL,
  Origen VARCHAR(100) NULL, TipoComprobante VARCHAR(20) NULL, FechaFacturacion DATETIME NULL, RFCEmisor VARCHAR(13) NULL,
  RFCReceptor VARCHAR(13) NULL, RazonSocialEmisor VARCHAR(255) NULL, RazonSocialReceptor VARCHAR(255) NULL,
  Serie VARCHAR(25) NULL, Folio VARCHAR(40) NULL, Total DOUBLE NULL
);
CREATE TABLE IF NOT EXISTS ArchivosAdjuntos (
  Id INT AUTO_INCREMENT PRIMARY KEY, BookId INT NULL, RecordId INT NULL, FieldName VARCHAR(50) NULL,
  FileName VARCHAR(255) NULL, Contenido LONGBLOB NULL
);
CREATE TABLE IF NOT EXISTS TipoOperacion (Id INT AUTO_INCREMENT PRIMARY KEY, Clave VARCHAR(5) NULL, Descripcion VARCHAR(100) NULL, Reporte TEXT NULL);
CREATE TABLE IF NOT EXISTS Reportes (
  Id INT AUTO_INCREMENT PRIMARY KEY, Nombre VARCHAR(100) NULL, Descripcion VARCHAR(255) NULL,
  Procedimiento VARCHAR(128) NULL, Archivo VARCHAR(255) NULL
);
INSERT IGNORE INTO MAESTRA (Id, Nombre, Descripcion, TablaEncabezado) VALUES (42, 'Comprobantes', 'Comprobantes emitidos', 'Comprobantes');
INSERT IGNORE INTO MAESTRA (Nombre, Descripcion, TablaEncabezado) VALUES
  ('RecibidasConPago', 'Comprobantes recibidos con pago', 'ComprobantesRecibidos'),
  ('gMaestraSAT', 'Comprobantes del SAT (AuditaNET)', 'gMaestraSAT'),
  ('ArchivosAdjuntos', 'Archivos anexos', 'ArchivosAdjuntos'),
  ('TipoOperacion', 'Tipos de comprobante', 'TipoOperacion'),
  ('Reportes', 'Reportes', 'Reportes');
INSERT INTO TipoOperacion (Clave, Descripcion) SELECT t.Clave, t.Descripcion FROM (
  SELECT 'I' AS Clave, 'Ingreso' AS Descripcion UNION ALL SELECT 'E', 'Egreso' UNION ALL SELECT 'T', 'Traslado'
  UNION ALL SELECT 'N', 'Nómina' UNION ALL SELECT 'P', 'Pago') t
WHERE NOT EXISTS (SELECT 1 FROM TipoOperacion o WHERE o.Clave = t.Clave);

-- Seed invoices: the XML holds the UUID in its TimbreFiscalDigital; 'CartaPorte20' marks the carta porte complement.
SET @ini = '<cfdi:Comprobante xmlns:cfdi="http://www.sat.gob.mx/cfd/4" Moneda="MXN" TipoDeComprobante="I" ';
SET @con = '<cfdi:Conceptos><cfdi:Concepto Cantidad="1" Descripcion="Flete Monterrey - Saltillo" ValorUnitario="1000.00" Importe="1000.00"/></cfdi:Conceptos><cfdi:Complemento>';
SET @cp = '<cartaporte20:CartaPorte xmlns:cartaporte20="http://www.sat.gob.mx/CartaPorte20" Version="2.0" TranspInternac="No" TotalDistRec="85"/>';
SET @tfd = '<tfd:TimbreFiscalDigital xmlns:tfd="http://www.sat.gob.mx/TimbreFiscalDigital" Version="1.1" UUID="';
SET @fin = '"/></cfdi:Complemento></cfdi:Comprobante>';
SET @partes = '<cfdi:Emisor Rfc="LOR010101AB1" Nombre="Lorvavex Pruebas S.A. de C.V."/><cfdi:Receptor Rfc="CLI010101AA1" Nombre="Cliente Uno S.A. de C.V."/>';
SET @partesR = '<cfdi:Emisor Rfc="PRO010101AB1" Nombre="Proveedor Uno S.A. de C.V."/><cfdi:Receptor Rfc="LOR010101AB1" Nombre="Lorvavex Pruebas S.A. de C.V."/>';
INSERT INTO Comprobantes (UUID, Version, Serie, Folio, Fecha, EmisorRFC, EmisorNombre, ReceptorRfc, ReceptorNombre, Moneda, Total, Xml, AcuseCancelacion, OperationType, OperationId, OperationBookId)
SELECT t.* FROM (
  SELECT '5E0C4A10-0001-4F00-9000-000000000101' AS UUID, '4.0' AS Version, 'CP' AS Serie, '101' AS Folio, '2024-05-02 10:00:00' AS Fecha,
    'LOR010101AB1' AS EmisorRFC, 'Lorvavex Pruebas S.A. de C.V.' AS EmisorNombre, 'CLI010101AA1' AS ReceptorRfc, 'Cliente Uno S.A. de C.V.' AS ReceptorNombre, 'MXN' AS Moneda, 1160 AS Total,
    CONCAT(@ini, 'Version="4.0" Serie="CP" Folio="101" Fecha="2024-05-02T10:00:00" SubTotal="1000.00" Total="1160.00">', @partes, @con, @cp, @tfd, '5E0C4A10-0001-4F00-9000-000000000101', @fin) AS Xml,
    NULL AS AcuseCancelacion, 3 AS OperationType, 0 AS OperationId, 0 AS OperationBookId
  UNION ALL SELECT '5E0C4A10-0001-4F00-9000-000000000102', '4.0', 'A', '102', '2024-05-06 12:30:00', 'LOR010101AB1', 'Lorvavex Pruebas S.A. de C.V.', 'CLI010101AA1', 'Cliente Uno S.A. de C.V.', 'MXN', 580,
    CONCAT(@ini, 'Version="4.0" Serie="A" Folio="102" Fecha="2024-05-06T12:30:00" SubTotal="500.00" Total="580.00">', @partes, @con, @tfd, '5E0C4A10-0001-4F00-9000-000000000102', @fin),
    '<Acuse Fecha="2024-05-08T09:15:00" RfcEmisor="LOR010101AB1"><Folios><UUID>5E0C4A10-0001-4F00-9000-000000000102</UUID><EstatusUUID>201</EstatusUUID><Motivo>02</Motivo></Folios></Acuse>', 1, 7, 42
  UNION ALL SELECT '5E0C4A10-0001-4F00-9000-000000000103', '3.3', 'CP', '90', '2022-03-01 08:00:00', 'LOR010101AB1', 'Lorvavex Pruebas S.A. de C.V.', 'CLI010101AA1', 'Cliente Uno S.A. de C.V.', 'MXN', 2320,
    CONCAT(REPLACE(@ini, 'cfd/4', 'cfd/3'), 'Version="3.3" Serie="CP" Folio="90" Fecha="2022-03-01T08:00:00" SubTotal="2000.00" Total="2320.00">', @partes, @con, @cp, @tfd, '5E0C4A10-0001-4F00-9000-000000000103', @fin),
    NULL, 3, 0, 0
  UNION ALL SELECT '5E0C4A10-0001-4F00-9000-000000000104', '3.2', 'B', '15', '2016-01-15 09:00:00', 'LOR010101AB1', 'Lorvavex Pruebas S.A. de C.V.', 'CLI010101AA1', 'Cliente Uno S.A. de C.V.', 'MXN', 116,
    CONCAT(REPLACE(@ini, 'cfd/4', 'cfd/3'), 'Version="3.2" Serie="B" Folio="15" Fecha="2016-01-15T09:00:00" SubTotal="100.00" Total="116.00">', @partes, @con, @tfd, '5E0C4A10-0001-4F00-9000-000000000104', @fin),
    NULL, 1, 0, 0
) t WHERE NOT EXISTS (SELECT 1 FROM Comprobantes);
INSERT INTO ComprobantesRecibidos (UUID, Version, Serie, Folio, Fecha, EmisorRFC, EmisorNombre, ReceptorRfc, ReceptorNombre, Moneda, Total, Xml, AcuseCancelacion, OperationType, OperationId, OperationBookId)
SELECT t.* FROM (
  SELECT '7A11B2C3-0002-4F00-9000-000000000201' AS UUID, '4.0' AS Version, 'P' AS Serie, '3301' AS Folio, '2024-04-20 16:45:00' AS Fecha,
    'PRO010101AB1' AS EmisorRFC, 'Proveedor Uno S.A. de C.V.' AS EmisorNombre, 'LOR010101AB1' AS ReceptorRfc, 'Lorvavex Pruebas S.A. de C.V.' AS ReceptorNombre, 'MXN' AS Moneda, 3480 AS Total,
    CONCAT(@ini, 'Version="4.0" Serie="P" Folio="3301" Fecha="2024-04-20T16:45:00" SubTotal="3000.00" Total="3480.00">', @partesR, @con, @tfd, '7A11B2C3-0002-4F00-9000-000000000201', @fin) AS Xml,
    '<AcuseAceptacionRechazo Fecha="2024-04-25T11:00:00" RfcReceptor="LOR010101AB1"><Folios><UUID>7A11B2C3-0002-4F00-9000-000000000201</UUID><EstatusUUID>1000</EstatusUUID><Respuesta>Aceptacion</Respuesta></Folios></AcuseAceptacionRechazo>' AS AcuseCancelacion,
    1 AS OperationType, 1 AS OperationId, 42 AS OperationBookId
  UNION ALL SELECT '7A11B2C3-0002-4F00-9000-000000000202', '4.0', 'P', '3302', '2024-05-10 10:10:00', 'PRO010101AB1', 'Proveedor Uno S.A. de C.V.', 'LOR010101AB1', 'Lorvavex Pruebas S.A. de C.V.', 'MXN', 1740,
    CONCAT(@ini, 'Version="4.0" Serie="P" Folio="3302" Fecha="2024-05-10T10:10:00" SubTotal="1500.00" Total="1740.00">', @partesR, @con, @tfd, '7A11B2C3-0002-4F00-9000-000000000202', @fin), NULL, 1, 0, 0
) t WHERE NOT EXISTS (SELECT 1 FROM ComprobantesRecibidos);
INSERT INTO ArchivosAdjuntos (BookId, RecordId, FieldName, FileName, Contenido)
SELECT 42, 1, 'SAR', 'P-3301.pdf', '%PDF-1.4' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM ArchivosAdjuntos);
INSERT INTO gMaestraSAT (UUID, XML, AcuseCancelado, Origen, TipoComprobante, FechaFacturacion, RFCEmisor, RFCReceptor, RazonSocialEmisor, RazonSocialReceptor, Serie, Folio, Total)
SELECT t.* FROM (
  SELECT '9C3D0E1F-0003-4F00-9000-000000000301' AS UUID,
    CONCAT(@ini, 'Version="4.0" Serie="S" Folio="88" Fecha="2024-03-11T13:00:00" SubTotal="800.00" Total="928.00">', @partesR, @con, @tfd, '9C3D0E1F-0003-4F00-9000-000000000301', @fin) AS XML,
    NULL AS AcuseCancelado, 'Descarga del SAT' AS Origen, 'Ingreso' AS TipoComprobante, '2024-03-11 13:00:00' AS FechaFacturacion, 'PRO010101AB1' AS RFCEmisor, 'LOR010101AB1' AS RFCReceptor,
    'Proveedor Uno S.A. de C.V.' AS RazonSocialEmisor, 'Lorvavex Pruebas S.A. de C.V.' AS RazonSocialReceptor, 'S' AS Serie, '88' AS Folio, 928 AS Total
  UNION ALL SELECT '9C3D0E1F-0003-4F00-9000-000000000302',
    CONCAT(@ini, 'Version="4.0" Serie="S" Folio="89" Fecha="2024-03-12T13:00:00" SubTotal="200.00" Total="232.00">', @partesR, @con, @tfd, '9C3D0E1F-0003-4F00-9000-000000000302', @fin),
    '<AcuseAceptacionRechazo Fecha="2024-03-20T08:30:00" RfcReceptor="LOR010101AB1"><Folios><UUID>9C3D0E1F-0003-4F00-9000-000000000302</UUID><EstatusUUID>1000</EstatusUUID><Respuesta>Aceptacion</Respuesta></Folios></AcuseAceptacionRechazo>',
    'Cancelación de comprobante', 'Ingreso', '2024-03-12 13:00:00', 'PRO010101AB1', 'LOR010101AB1', 'Proveedor Uno S.A. de C.V.', 'Lorvavex Pruebas S.A. de C.V.', 'S', '89', 232
) t WHERE NOT EXISTS (SELECT 1 FROM gMaestraSAT);
CREATE OR REPLACE PROCEDURE spEFCorreoLeyenda(IN pIds TEXT)
  SELECT ID, UUID, Serie, Folio, FechaFacturacion, RFCEmisor, RazonSocialEmisor, RFCReceptor, RazonSocialReceptor, Total,
         'Este documento es una representación impresa de un CFDI.' AS Leyenda FROM gMaestraSAT WHERE FIND_IN_SET(ID, pIds) > 0;
CREATE OR REPLACE PROCEDURE spEFCorreoLeyendaCancelacion(IN pIds TEXT)
  SELECT ID, UUID, Serie, Folio, FechaFacturacion, RFCEmisor, RazonSocialEmisor, RFCReceptor, RazonSocialReceptor, Total, AcuseCancelado,
         'CFDI cancelado ante el SAT.' AS Leyenda FROM gMaestraSAT WHERE FIND_IN_SET(ID, pIds) > 0;
INSERT INTO Reportes (Nombre, Descripcion, Procedimiento) SELECT t.* FROM (
  SELECT 'EF. Correo y leyenda' AS Nombre, 'Comprobante con su leyenda' AS Descripcion, 'spEFCorreoLeyenda' AS Procedimiento
  UNION ALL SELECT 'EF. Correo y leyenda, cancelación', 'Comprobante cancelado con su leyenda', 'spEFCorreoLeyendaCancelacion') t
WHERE NOT EXISTS (SELECT 1 FROM Reportes r WHERE r.Nombre = t.Nombre);

USE Guardata;
CREATE TABLE IF NOT EXISTS MAESTRA LIKE eBook.MAESTRA;
CREATE TABLE IF NOT EXISTS Proyectos LIKE eBook.Proyectos;
INSERT IGNORE INTO Proyectos SELECT * FROM eBook.Proyectos;
CREATE TABLE IF NOT EXISTS gMaestra LIKE eBook.gMaestraSAT;
CREATE TABLE IF NOT EXISTS Reportes LIKE eBook.Reportes;
INSERT IGNORE INTO MAESTRA (Nombre, Descripcion, TablaEncabezado) VALUES
  ('gMaestra', 'Archivo de comprobantes (Guardata)', 'gMaestra'), ('Reportes', 'Reportes', 'Reportes');
INSERT INTO gMaestra (UUID, XML, AcuseCancelado, Origen, TipoComprobante, FechaFacturacion, RFCEmisor, RFCReceptor, RazonSocialEmisor, RazonSocialReceptor, Serie, Folio, Total)
SELECT t.* FROM (
  SELECT '3B4C5D6E-0004-4F00-9000-000000000401' AS UUID,
    CONCAT(@ini, 'Version="4.0" Serie="G" Folio="501" Fecha="2024-02-01T09:00:00" SubTotal="1500.00" Total="1740.00">', @partes, @con, @tfd, '3B4C5D6E-0004-4F00-9000-000000000401', @fin) AS XML,
    NULL AS AcuseCancelado, 'Facturación' AS Origen, 'Ingreso' AS TipoComprobante, '2024-02-01 09:00:00' AS FechaFacturacion, 'LOR010101AB1' AS RFCEmisor, 'CLI010101AA1' AS RFCReceptor,
    'Lorvavex Pruebas S.A. de C.V.' AS RazonSocialEmisor, 'Cliente Uno S.A. de C.V.' AS RazonSocialReceptor, 'G' AS Serie, '501' AS Folio, 1740 AS Total
  UNION ALL SELECT '3B4C5D6E-0004-4F00-9000-000000000402',
    CONCAT(@ini, 'Version="4.0" Serie="G" Folio="502" Fecha="2024-02-02T09:00:00" SubTotal="300.00" Total="348.00">', @partes, @con, @tfd, '3B4C5D6E-0004-4F00-9000-000000000402', @fin),
    '<Acuse Fecha="2024-02-09T17:05:00" RfcEmisor="LOR010101AB1"><Folios><UUID>3B4C5D6E-0004-4F00-9000-000000000402</UUID><EstatusUUID>201</EstatusUUID><Motivo>02</Motivo></Folios></Acuse>',
    'Cancelación de comprobante', 'Ingreso', '2024-02-02 09:00:00', 'LOR010101AB1', 'CLI010101AA1', 'Lorvavex Pruebas S.A. de C.V.', 'Cliente Uno S.A. de C.V.', 'G', '502', 348
) t WHERE NOT EXISTS (SELECT 1 FROM gMaestra);
CREATE OR REPLACE PROCEDURE spEFCorreoLeyenda(IN pIds TEXT)
  SELECT ID, UUID, Serie, Folio, FechaFacturacion, RFCEmisor, RazonSocialEmisor, RFCReceptor, RazonSocialReceptor, Total,
         'Este documento es una representación impresa de un CFDI.' AS Leyenda FROM gMaestra WHERE FIND_IN_SET(ID, pIds) > 0;
CREATE OR REPLACE PROCEDURE spEFCorreoLeyendaCancelacion(IN pIds TEXT)
  SELECT ID, UUID, Serie, Folio, FechaFacturacion, RFCEmisor, RazonSocialEmisor, RFCReceptor, RazonSocialReceptor, Total, AcuseCancelado,
         'CFDI cancelado ante el SAT.' AS Leyenda FROM gMaestra WHERE FIND_IN_SET(ID, pIds) > 0;
INSERT INTO Reportes (Nombre, Descripcion, Procedimiento) SELECT Nombre, Descripcion, Procedimiento FROM eBook.Reportes e
WHERE e.Nombre LIKE 'EF. %' AND NOT EXISTS (SELECT 1 FROM Reportes r WHERE r.Nombre = e.Nombre);
