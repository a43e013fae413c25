-- BlackListsNET's verification books in the system database (eBook), as its book structure (CHKBlackListsNET,
-- option LISTAPROCESOS) installs them: the verification log and its results, the investigation statuses ("Todos"
-- removes the rows it is applied to), the verification acknowledgements and the digitised supporting documents.
-- Also the satellites and subsets of the system that the verification's "Solicitar Archivos SAT" and "Carga
-- Rapida" buttons look for before they start the programs OptimizarDescarga and OptimizarDescargaComplemento.
USE eBook;
CREATE TABLE IF NOT EXISTS HistorialVerificacionLN (
  Id INT AUTO_INCREMENT PRIMARY KEY, Articulo VARCHAR(5) NULL, Estilo VARCHAR(20) NULL, Origen VARCHAR(20) NULL,
  Modulo VARCHAR(5) NULL, Fecha DATETIME NULL, HoraFin DATETIME NULL, TotalRFC INT NULL, Encontrados INT NULL, Enviado DATETIME NULL
);
CREATE TABLE IF NOT EXISTS ResultadoVerificacionLN (
  Id INT AUTO_INCREMENT PRIMARY KEY, IdHistorial INT NULL, Documento VARCHAR(13) NULL, Nombre VARCHAR(255) NULL,
  DesArtc VARCHAR(50) NULL, DesEstatus VARCHAR(100) NULL, EstatusInv TINYINT(1) NOT NULL DEFAULT 0, Investigacion VARCHAR(100) NULL, Monto DOUBLE NULL
);
CREATE TABLE IF NOT EXISTS EstatusInvestigacionLN (Id INT AUTO_INCREMENT PRIMARY KEY, Estatus VARCHAR(100) NULL);
CREATE TABLE IF NOT EXISTS AcuseVerificacionLN (
  Id INT AUTO_INCREMENT PRIMARY KEY, IdResultado INT NULL, Documento VARCHAR(13) NULL, DesArtc VARCHAR(50) NULL, Folio VARCHAR(100) NULL, Fecha DATETIME NULL
);
CREATE TABLE IF NOT EXISTS DigitalizadorLN (
  Id INT AUTO_INCREMENT PRIMARY KEY, BookId INT NULL, DocId INT NULL, RFC VARCHAR(13) NULL, TipoArticulo TINYINT(1) NOT NULL DEFAULT 0,
  Descripcion VARCHAR(255) NULL, FileName VARCHAR(255) NULL, FileType VARCHAR(20) NULL, FileSizeDoc VARCHAR(50) NULL, Contenido LONGBLOB NULL, Fecha DATETIME NULL
);
CREATE TABLE IF NOT EXISTS Satelites (Id INT AUTO_INCREMENT PRIMARY KEY, Nombre VARCHAR(100) NULL, Descripcion VARCHAR(255) NULL);
CREATE TABLE IF NOT EXISTS SubSets (Id INT AUTO_INCREMENT PRIMARY KEY, Nombre VARCHAR(100) NULL);
INSERT IGNORE INTO MAESTRA (Nombre, Descripcion, TablaEncabezado) VALUES
  ('HistorialVerificacionLN', 'Verificaciones de las listas', 'HistorialVerificacionLN'),
  ('ResultadoVerificacionLN', 'Resultados de las verificaciones', 'ResultadoVerificacionLN'),
  ('EstatusInvestigacionLN', 'Estatus de investigación', 'EstatusInvestigacionLN'),
  ('AcuseVerificacionLN', 'Acuses de verificación', 'AcuseVerificacionLN'),
  ('DigitalizadorLN', 'Documentos digitalizados de las listas', 'DigitalizadorLN'),
  ('Satelites', 'Satélites del sistema', 'Satelites'),
  ('SubSets', 'Subconjuntos de sistemas', 'SubSets');
INSERT INTO EstatusInvestigacionLN (Estatus) SELECT e.Estatus FROM
  (SELECT 'En investigación' AS Estatus UNION ALL SELECT 'Aclarado' UNION ALL SELECT 'Todos') e
  WHERE NOT EXISTS (SELECT 1 FROM EstatusInvestigacionLN i WHERE i.Estatus = e.Estatus);
INSERT INTO Satelites (Nombre, Descripcion) SELECT s.Nombre, s.Descripcion FROM
  (SELECT 'EJECUTAR_OPTIMIZAR_DESCARGA' AS Nombre, 'OptimizarDescarga' AS Descripcion UNION ALL SELECT 'EJECUTAR_OPTIMIZAR_DESCARGA_COMPLEMENTO', 'OptimizarDescargaComplemento') s
  WHERE NOT EXISTS (SELECT 1 FROM Satelites t WHERE t.Nombre = s.Nombre);
INSERT INTO SubSets (Nombre) SELECT s.Nombre FROM (SELECT 'Monitor de Sistemas' AS Nombre UNION ALL SELECT 'Monitor de Sistemas 2') s
  WHERE NOT EXISTS (SELECT 1 FROM SubSets t WHERE t.Nombre = s.Nombre);
