-- Estuder: the users who sign in (CLS_USUARIO), with the seed sign-in user for trying the programs
-- (login ADMIN, password ADMIN). Passwords are kept as plain text.
USE Estuder;
CREATE TABLE IF NOT EXISTS cat_usuarios (
  usu_USUId INT AUTO_INCREMENT PRIMARY KEY,
  usu_USULogin VARCHAR(50) NOT NULL UNIQUE,
  usu_USUPassword VARCHAR(100) COLLATE utf8mb4_bin NOT NULL,
  usu_USUNombre VARCHAR(200) NOT NULL,
  usu_USUIniciales VARCHAR(10) NOT NULL
);
INSERT IGNORE INTO cat_usuarios (usu_USULogin, usu_USUPassword, usu_USUNombre, usu_USUIniciales)
VALUES ('ADMIN', 'ADMIN', 'Administrador', 'ADM');
