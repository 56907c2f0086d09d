-- The launcher's database (BaseDatosPrincipal): the columns Form2.AplicarConexion reads.
CREATE DATABASE IF NOT EXISTS horizon CHARACTER SET utf8mb4;
USE horizon;

CREATE TABLE IF NOT EXISTS opcionessistema (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  APIKeyPelmeRiaServicios VARCHAR(200) NULL,
  IDVersionHorizon INT NOT NULL,
  VersionMinimaSistema VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS changelog (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  VersionCodigo INT NOT NULL,
  Fecha DATETIME NOT NULL,
  Tipo VARCHAR(50) NOT NULL,
  Modulo VARCHAR(100) NOT NULL,
  Descripcion TEXT NOT NULL
);

-- The password is the one the launcher's connection string gives.
CREATE USER IF NOT EXISTS 'horizon'@'localhost' IDENTIFIED BY '<password>';
CREATE USER IF NOT EXISTS 'horizon'@'127.0.0.1' IDENTIFIED BY '<password>';
GRANT ALL ON horizon.* TO 'horizon'@'localhost';
GRANT ALL ON horizon.* TO 'horizon'@'127.0.0.1';
FLUSH PRIVILEGES;
