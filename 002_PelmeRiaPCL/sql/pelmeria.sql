-- Service database of the PelmeRia web services (the library's local paths).
-- Columns follow the code's entities; later issues add their tables here.
CREATE DATABASE IF NOT EXISTS pelmeria CHARACTER SET utf8mb4;
USE pelmeria;

CREATE TABLE IF NOT EXISTS cliente (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  RStatus SMALLINT NOT NULL DEFAULT 1,
  FH_Creacion DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  FH_Modificacion DATETIME NULL,
  IDPaqueteDescargaVersionHorizon INT NULL,
  Nombre VARCHAR(200) NULL,
  Controlar SMALLINT NOT NULL DEFAULT 0,
  DireccionActualizacion VARCHAR(500) NULL,
  DireccionVersionesAnteriores VARCHAR(500) NULL,
  DireccionCarpetaServicio VARCHAR(500) NULL,
  DireccionCarpetaTareas VARCHAR(500) NULL,
  ServidorBD VARCHAR(200) NULL,
  PuertoBD INT NOT NULL DEFAULT 3306,
  UsuarioBD VARCHAR(100) NULL,
  ContraseniaBD VARCHAR(200) NULL,
  NombreBDPrincipal VARCHAR(100) NULL,
  Username VARCHAR(100) NULL,
  PasswordHash VARCHAR(200) NULL,
  EsAdministrador SMALLINT NOT NULL DEFAULT 0,
  BloquearActualizacion SMALLINT NOT NULL DEFAULT 0,
  TieneContratoBackup SMALLINT NOT NULL DEFAULT 0,
  TieneContratoSoporte SMALLINT NOT NULL DEFAULT 0,
  TieneContratoActualizaciones SMALLINT NOT NULL DEFAULT 0,
  ContactoBackup VARCHAR(200) NULL,
  Comentario TEXT NULL,
  APIKey VARCHAR(200) NULL,
  CantidadDocumentosElectronicosConsultados INT NOT NULL DEFAULT 0,
  ContraseniaRedEncoded VARCHAR(200) NULL,
  NoGenerarContraseniaRed SMALLINT NOT NULL DEFAULT 0,
  FechaVencimientoDemo DATETIME NULL,
  APIKeyRalralor VARCHAR(200) NULL,
  AmbientePruebasRalraLor SMALLINT NOT NULL DEFAULT 0,
  NumeroCuentaRalraLor VARCHAR(50) NULL,
  CooperativaRalraLor SMALLINT NOT NULL DEFAULT 0,
  NumeroDocumentoRalraLor VARCHAR(50) NULL,
  TipoDocumentoRalraLor VARCHAR(10) NULL,
  NombreMiembroRalraLor VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS log (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  RStatus SMALLINT NOT NULL DEFAULT 1,
  FH_Creacion DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  FH_Modificacion DATETIME NULL,
  Nivel SMALLINT NOT NULL,
  FechaHora DATETIME NOT NULL,
  NombreSolicitud VARCHAR(300) NULL,
  NombreDispositivo VARCHAR(200) NULL,
  Username VARCHAR(100) NULL,
  NombreAplicacion VARCHAR(200) NULL,
  VersionAplicacion VARCHAR(50) NULL,
  IDCliente INT NULL,
  Descripcion TEXT NULL,
  Excepcion TEXT NULL,
  NombreAPIKey VARCHAR(200) NULL,
  IDAPIKey INT NULL
);

CREATE TABLE IF NOT EXISTS clienteprograma (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  RStatus SMALLINT NOT NULL DEFAULT 1,
  FH_Creacion DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  FH_Modificacion DATETIME NULL,
  IDCliente INT NOT NULL,
  IDUltimoHistoricoCompleto INT NULL,
  Nombre VARCHAR(200) NULL,
  TipoArchivo SMALLINT NOT NULL DEFAULT 1,
  EsOpcional SMALLINT NOT NULL DEFAULT 0,
  NombreBD VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS versionhorizon (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  RStatus SMALLINT NOT NULL DEFAULT 1,
  FH_Creacion DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  FH_Modificacion DATETIME NULL,
  Fecha DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  Nombre VARCHAR(200) NULL,
  Version VARCHAR(50) NULL,
  Usuario VARCHAR(100) NULL,
  FechaHoraCreacion DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE IF NOT EXISTS versionhorizonarchivo (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  RStatus SMALLINT NOT NULL DEFAULT 1,
  FH_Creacion DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  FH_Modificacion DATETIME NULL,
  IDVersionHorizon INT NOT NULL,
  Tipo VARCHAR(50) NULL,
  Direccion VARCHAR(500) NULL,
  Nombre VARCHAR(200) NULL,
  Checksum VARCHAR(200) NULL,
  EsExcluido SMALLINT NOT NULL DEFAULT 0
);

CREATE USER IF NOT EXISTS 'pelmeria'@'localhost' IDENTIFIED BY 'pelmeria';
CREATE USER IF NOT EXISTS 'pelmeria'@'127.0.0.1' IDENTIFIED BY 'pelmeria';
GRANT ALL ON pelmeria.* TO 'pelmeria'@'localhost';
GRANT ALL ON pelmeria.* TO 'pelmeria'@'127.0.0.1';
FLUSH PRIVILEGES;
