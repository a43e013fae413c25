-- Settings screens of CancelaNET: the column the general configuration screen saves
-- (PSECFDIconsultas, the service that checks the CFDI status; 7 = SAT) and the user classification
-- book (ClasificacionUsuario, with its users in ClasificacionUsuarioDetalle) with one classification.
USE eBook;
ALTER TABLE GeneralConfig ADD COLUMN IF NOT EXISTS PSECFDIconsultas INT NULL;
CREATE TABLE IF NOT EXISTS ClasificacionUsuario (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  Clave VARCHAR(50) NULL,
  Nombre VARCHAR(100) NULL,
  Clasificacion VARCHAR(100) NULL
);
CREATE TABLE IF NOT EXISTS ClasificacionUsuarioDetalle (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  IdEncabezado INT NOT NULL,
  Usuario VARCHAR(50) NULL
);
INSERT IGNORE INTO MAESTRA (Nombre, Descripcion, TablaEncabezado) VALUES
  ('ClasificacionUsuario', 'Clasificación de usuarios', 'ClasificacionUsuario');
INSERT INTO ClasificacionUsuario (Clave, Nombre, Clasificacion)
SELECT 'GRAL', 'Cancelaciones generales', 'General' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM ClasificacionUsuario);
-- The client web service (WELLARIO stand-in of stubs/wellario) under the key CALTAZA.
INSERT INTO WebServiceConfig (Clave, URL, XMLNS)
SELECT 'CALTAZA', 'http://127.0.0.1:8783/', 'http://tempuri.org/' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM WebServiceConfig WHERE Clave = 'CALTAZA');
