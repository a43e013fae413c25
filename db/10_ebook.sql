-- eBook (system database): the MAESTRA catalogue of books and the books' header tables.
USE eBook;
CREATE TABLE IF NOT EXISTS MAESTRA (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL UNIQUE,
  Descripcion VARCHAR(255) NULL,
  TablaEncabezado VARCHAR(128) NOT NULL
);
CREATE TABLE IF NOT EXISTS WebServiceConfig (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  Clave VARCHAR(50) NULL,
  URL VARCHAR(500) NULL,
  XMLNS VARCHAR(500) NULL
);
CREATE TABLE IF NOT EXISTS ComprobantesACancelar (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  FechaEmision DATETIME NULL,
  FechaTimbrado DATETIME NULL,
  Serie VARCHAR(25) NULL,
  Folio VARCHAR(40) NULL,
  RFCEmisor VARCHAR(13) NULL,
  RFCReceptor VARCHAR(13) NULL,
  UUID VARCHAR(36) NULL,
  Total DOUBLE NULL,
  Cancelado TINYINT(1) NOT NULL DEFAULT 0,
  Estatus VARCHAR(100) NULL,
  EsCancelable VARCHAR(100) NULL,
  EstatusCancelacion VARCHAR(100) NULL,
  Acuse TEXT NULL,
  Observaciones TEXT NULL
);
INSERT INTO MAESTRA (Nombre, Descripcion, TablaEncabezado) VALUES
  ('WebServiceConfig', 'Servicios web', 'WebServiceConfig'),
  ('ComprobantesACancelar', 'Comprobantes a cancelar', 'ComprobantesACancelar');
