-- Lo que las ventanas de facturas recibidas de ValidaNET leen además de sus libros: el libro de proveedores con el
-- nombre que usa la captura de CBB (eSupplier: num_doc, RFC, RazonSocial), el reporte del acuse de validación que
-- se envía a los proveedores (GetImportResultCFD) y las marcas de validez y cancelación del archivo de Guardata.
USE eBook;
ALTER TABLE Supplier ADD COLUMN IF NOT EXISTS RazonSocial VARCHAR(255) NULL;
CREATE OR REPLACE VIEW eSupplier AS SELECT Id, Id AS num_doc, Rfc AS RFC, RazonSocial FROM Supplier;
UPDATE Supplier SET RazonSocial = 'Proveedor Uno S.A. de C.V.' WHERE Rfc = 'PRO010101AB1' AND RazonSocial IS NULL;
INSERT INTO MAESTRA (Nombre, Descripcion, TablaEncabezado) SELECT 'eSupplier', 'Proveedores (ayuda)', 'eSupplier' FROM DUAL
  WHERE NOT EXISTS (SELECT 1 FROM MAESTRA WHERE Nombre = 'eSupplier');
CREATE OR REPLACE PROCEDURE GetImportResultCFD(pRfcEmisor VARCHAR(13), pUUID VARCHAR(36))
  SELECT Sesion, FileName, UUID, EmisorRFC, IsValid, Imported, ResultMessage FROM ImportCFD WHERE EmisorRFC = pRfcEmisor AND UUID = pUUID ORDER BY Id;
INSERT INTO Reportes (Nombre, Descripcion, Procedimiento) SELECT 'GetImportResultCFD', 'Acuse de validación de facturas recibidas', 'GetImportResultCFD' FROM DUAL
  WHERE NOT EXISTS (SELECT 1 FROM Reportes WHERE Nombre = 'GetImportResultCFD');
USE Guardata;
ALTER TABLE gMaestra ADD COLUMN IF NOT EXISTS IsValid TINYINT(1) NOT NULL DEFAULT 1, ADD COLUMN IF NOT EXISTS Cancelado TINYINT(1) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS Informacion VARCHAR(255) NULL;
