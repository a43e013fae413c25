-- BlackListsNET books in the system database (eBook), as its book structure (CHKBlackListsNET, option
-- LISTAPROCESOS) installs them: the configuration (download folders, project; left empty, so the program
-- opens its configuration wizard), the download log, the taxpayers of the 69 / 69-B lists, the integrator
-- configuration with BlackListsNET's two rows, and the footnotes book with its document.
USE eBook;
CREATE TABLE IF NOT EXISTS ConfiguracionLN (
  Id INT AUTO_INCREMENT PRIMARY KEY, DirDescargaCSV VARCHAR(255) NULL, DirDescargaXML VARCHAR(255) NULL,
  IdProject INT NULL, Proyecto VARCHAR(255) NULL
);
CREATE TABLE IF NOT EXISTS BitacoraControlLN (
  Id INT AUTO_INCREMENT PRIMARY KEY, NombreLista VARCHAR(100) NULL, NombreArchivo VARCHAR(255) NULL,
  FechaDescarga DATETIME NULL, HoraInicio DATETIME NULL, HoraFin DATETIME NULL, TotalRegistros INT NULL,
  TotalAltas INT NULL, TotalBajas INT NULL, EstatusDescarga VARCHAR(255) NULL
);
CREATE TABLE IF NOT EXISTS ListasNegrasSAT (
  Id INT AUTO_INCREMENT PRIMARY KEY, Articulo VARCHAR(5) NULL, Lista VARCHAR(100) NULL, RFC VARCHAR(13) NULL,
  Nombre VARCHAR(255) NULL, Situacion VARCHAR(100) NULL, Archivo VARCHAR(255) NULL, FechaCarga DATETIME NULL
);
CREATE TABLE IF NOT EXISTS IntegradorConfig (
  Id INT AUTO_INCREMENT PRIMARY KEY, Clave VARCHAR(100) NULL, Descripcion VARCHAR(255) NULL,
  Activo TINYINT(1) NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS MINETRA_LISTAS_CONFIG_PBE (
  Id INT AUTO_INCREMENT PRIMARY KEY, Titulo VARCHAR(100) NULL, Nota TEXT NULL
);
INSERT IGNORE INTO MAESTRA (Nombre, Descripcion, TablaEncabezado) VALUES
  ('ConfiguracionLN', 'Configuración de las listas', 'ConfiguracionLN'),
  ('BitacoraControlLN', 'Bitácora de descargas de las listas', 'BitacoraControlLN'),
  ('ListasNegrasSAT', 'Contribuyentes de las listas 69 y 69-B', 'ListasNegrasSAT'),
  ('IntegradorConfig', 'Configuración del integrador', 'IntegradorConfig'),
  ('MINETRA_LISTAS_CONFIG_PBE', 'Notas al pie de las listas', 'MINETRA_LISTAS_CONFIG_PBE');
INSERT INTO IntegradorConfig (Clave, Descripcion, Activo) SELECT c.Clave, 'Listas 69 / 69-B', 1 FROM
  (SELECT 'MINETRA_LISTAS_CONFIG_LC' AS Clave UNION ALL SELECT 'MINETRA_LISTAS_CONFIG_LR') c
  WHERE NOT EXISTS (SELECT 1 FROM IntegradorConfig i WHERE i.Clave = c.Clave);
INSERT INTO MINETRA_LISTAS_CONFIG_PBE (Titulo, Nota) SELECT 'Listas 69 y 69-B', '' FROM DUAL
  WHERE NOT EXISTS (SELECT 1 FROM MINETRA_LISTAS_CONFIG_PBE);
