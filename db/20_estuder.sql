-- Estuder: the menu (cat_menu, cat_opcionesmenu), the texts of menu options per window and language
-- (cat_idiomas, cat_opcionesmenuidioma) and the ribbon (cat_ribbonconfiguration) that installers fill.
USE Estuder;
CREATE TABLE IF NOT EXISTS cat_menu (
  menu_MNUId INT AUTO_INCREMENT PRIMARY KEY,
  menu_MNUParentId INT NOT NULL DEFAULT 0,
  menu_MNUNombreCaption VARCHAR(200) NOT NULL,
  menu_MNUDescripcion VARCHAR(500) NULL,
  menu_PRCCodigo VARCHAR(50) NULL
);
CREATE TABLE IF NOT EXISTS cat_opcionesmenu (
  img_MNUId INT PRIMARY KEY,
  img_MNUTipoOpcion VARCHAR(30) NOT NULL,
  img_MNUOpcionId INT NULL,
  img_MNURutaEnsamble VARCHAR(500) NULL,
  img_MNUParametros VARCHAR(500) NULL,
  img_MNUIcono LONGBLOB NULL,
  img_MNUUrlDocumentacion VARCHAR(500) NULL
);
CREATE TABLE IF NOT EXISTS cat_idiomas (
  idi_IDIId INT PRIMARY KEY,
  idi_IDINombre VARCHAR(50) NOT NULL
);
CREATE TABLE IF NOT EXISTS cat_opcionesmenuidioma (
  omi_MNUId INT NOT NULL,
  omi_IDIId INT NOT NULL,
  omi_OMIVentana VARCHAR(100) NOT NULL,
  omi_OMIPropiedad VARCHAR(50) NOT NULL,
  omi_OMITexto VARCHAR(500) NULL,
  PRIMARY KEY (omi_MNUId, omi_IDIId, omi_OMIVentana, omi_OMIPropiedad)
);
CREATE TABLE IF NOT EXISTS cat_ribbonconfiguration (
  rbc_RBCId INT AUTO_INCREMENT PRIMARY KEY,
  rbc_PRCCodigo VARCHAR(50) NULL,
  rbc_RBCDescripcion VARCHAR(200) NOT NULL,
  rbc_RBCTipoItem INT NOT NULL,
  rbc_RBCParentId INT NOT NULL DEFAULT 0,
  rbc_RBCOrden INT NOT NULL DEFAULT 0,
  rbc_MNUId INT NULL
);
INSERT IGNORE INTO cat_idiomas (idi_IDIId, idi_IDINombre) VALUES (1, 'Español');
