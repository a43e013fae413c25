-- CancelaNET: the books its business layer reads and writes (eBook), the local project row
-- (eBook.Proyectos), the SMTP settings (Estuder.dbCONFIG99) and the seed rows: a company, the
-- general configuration, the e-mail templates. Services and the SMTP sink are stubs/start.sh's.
USE eBook;
CREATE TABLE IF NOT EXISTS Compania (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  Rfc VARCHAR(13) NULL,
  RazonSocial VARCHAR(255) NULL
);
CREATE TABLE IF NOT EXISTS Supplier (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  Rfc VARCHAR(13) NULL,
  Email VARCHAR(500) NULL
);
CREATE TABLE IF NOT EXISTS EmailTemplate (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  Name VARCHAR(100) NULL,
  Subject VARCHAR(255) NULL,
  Body TEXT NULL,
  EmailSender VARCHAR(255) NULL,
  DisplayName VARCHAR(255) NULL
);
CREATE TABLE IF NOT EXISTS GeneralConfig (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  CFDIEnProduccion TINYINT(1) NOT NULL DEFAULT 0,
  IdGuardataProject INT NULL
);
CREATE TABLE IF NOT EXISTS FacturasCancelacion (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  RFCEmisor VARCHAR(13) NULL,
  RFCReceptor VARCHAR(13) NULL,
  UUID VARCHAR(36) NULL,
  FechaSolicitud DATETIME NULL,
  EmisorRazonSocial VARCHAR(255) NULL,
  ReceptorRazonSocial VARCHAR(255) NULL,
  FechaEmision DATETIME NULL,
  Total DOUBLE NULL,
  EstatusCancelacion INT NULL,
  EmailEmisor VARCHAR(500) NULL,
  EmailReceptor VARCHAR(500) NULL,
  MotivoCancelacion TEXT NULL,
  FechaCancelacion DATETIME NULL,
  FolioSerie VARCHAR(25) NULL,
  FolioNumber VARCHAR(40) NULL,
  UsuarioEstatus VARCHAR(50) NULL,
  Tipo INT NULL,
  Estatus VARCHAR(50) NULL
);
CREATE TABLE IF NOT EXISTS Proyectos (
  Id INT PRIMARY KEY,
  ConfigurationName VARCHAR(255) NULL,
  LicenseSerial VARCHAR(255) NULL,
  LicenseObjectId VARCHAR(255) NULL,
  EbookServer VARCHAR(255) NULL, EbookUser VARCHAR(255) NULL, EbookPassword VARCHAR(255) NULL, EbookDatabase VARCHAR(255) NULL,
  EstuderServer VARCHAR(255) NULL, EstuderUser VARCHAR(255) NULL, EstuderPassword VARCHAR(255) NULL, EstuderDatabase VARCHAR(255) NULL,
  PasswordServer VARCHAR(255) NULL, PasswordUser VARCHAR(255) NULL, PasswordPassword VARCHAR(255) NULL, PasswordDatabase VARCHAR(255) NULL
);
INSERT IGNORE INTO MAESTRA (Nombre, Descripcion, TablaEncabezado) VALUES
  ('Compania', 'Datos de la compañía', 'Compania'),
  ('Supplier', 'Proveedores', 'Supplier'),
  ('EmailTemplate', 'Plantillas de correo', 'EmailTemplate'),
  ('GeneralConfig', 'Configuración general', 'GeneralConfig'),
  ('FacturasCancelacion', 'Solicitudes de cancelación', 'FacturasCancelacion');
INSERT IGNORE INTO Proyectos VALUES (1, 'CancelaNET local', '', '',
  '127.0.0.1', 'lorvavex', 'lorvavex', 'eBook', '127.0.0.1', 'lorvavex', 'lorvavex', 'Estuder',
  '127.0.0.1', 'lorvavex', 'lorvavex', 'Pass');
INSERT INTO Compania (Rfc, RazonSocial) SELECT 'LOR010101AB1', 'Lorvavex Pruebas S.A. de C.V.' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM Compania);
INSERT INTO GeneralConfig (CFDIEnProduccion) SELECT 1 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM GeneralConfig);
INSERT INTO EmailTemplate (Name, Subject, Body, EmailSender, DisplayName)
SELECT t.Name, t.Subject, t.Body, 'cancelanet@lorvavex.local', 'CancelaNET' FROM (
  SELECT 'PlantillaDeConsultaDeCancelaciones' AS Name, 'Resumen de cancelaciones' AS Subject,
         '<p>[[DiaConsulta]]</p>[[ListaResultadosTabla]]<p>[[DiaEnvio]] [[HoraEvento]]</p>' AS Body
  UNION ALL SELECT 'PlantillaDeAceptacionDeCancelaciones', 'Cancelación aceptada por [[RFCReceptor]]',
         '<p>[[RFCReceptor]] aceptó la cancelación del CFDI [[UUID]] que emitió [[RFCEmisor]] el [[FechaEmision]] por [[Total]].</p><p>Fecha: [[FechaCancelacion]]</p><p>[[Comentarios]]</p>'
  UNION ALL SELECT 'PlantillaDeRechazoDeCancelaciones', 'Cancelación rechazada por [[RFCReceptor]]',
         '<p>[[RFCReceptor]] rechazó la cancelación del CFDI [[UUID]] que emitió [[RFCEmisor]] el [[FechaEmision]] por [[Total]].</p><p>Fecha: [[FechaCancelacion]]</p><p>[[Comentarios]]</p>'
  UNION ALL SELECT 'AceptarCancelacionDeProveedor', 'Respuesta a sus solicitudes de cancelación: aceptadas',
         '<p>[[RazonSocial]]: [[Titulo]]</p>[[ListaResultadosTabla]]<p>[[MotivoRechazo]]</p><p>[[DiaEnvio]] [[HoraEvento]]</p>'
  UNION ALL SELECT 'RechazarCancelacionDeProveedor', 'Respuesta a sus solicitudes de cancelación: rechazadas',
         '<p>[[RazonSocial]]: [[Titulo]]</p>[[ListaResultadosTabla]]<p>[[MotivoRechazo]]</p><p>[[DiaEnvio]] [[HoraEvento]]</p>'
) t WHERE NOT EXISTS (SELECT 1 FROM EmailTemplate e WHERE e.Name = t.Name);

USE Estuder;
CREATE TABLE IF NOT EXISTS dbCONFIG99 (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  SmtpServer VARCHAR(255) NULL,
  SmtpPort INT NULL,
  SmtpLogin VARCHAR(255) NULL,
  SmtpPass VARCHAR(255) NULL,
  SmtpSSL TINYINT(1) NOT NULL DEFAULT 0,
  AdministratorEmail VARCHAR(500) NULL
);
-- The SMTP sink of stubs/smtp (any login and password are accepted).
INSERT INTO dbCONFIG99 (SmtpServer, SmtpPort, SmtpLogin, SmtpPass, SmtpSSL, AdministratorEmail)
SELECT '127.0.0.1', 2525, 'cancelanet@lorvavex.local', 'buzon', 0, 'admin@lorvavex.local' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM dbCONFIG99);
