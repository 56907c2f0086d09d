-- The Horizon ERP tables the library's HorizonDBContext and AutomacaoDBContext read (database horizon,
-- the launcher's BaseDatosPrincipal), with the columns their EF_* entities map; the ERP itself keeps more.
USE horizon;

CREATE TABLE IF NOT EXISTS articulo (
  IDArticulo INT AUTO_INCREMENT PRIMARY KEY,
  IDEmpresa INT NOT NULL,
  Activo SMALLINT NOT NULL DEFAULT 1,
  NombreArticulo VARCHAR(200) NULL,
  CodigoBarra VARCHAR(50) NULL,
  EsServicio SMALLINT NOT NULL DEFAULT 0,
  ArticuloGenerico SMALLINT NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS entidad (
  IDEntidad INT AUTO_INCREMENT PRIMARY KEY,
  IDEmpresa INT NOT NULL,
  NombreCompleto VARCHAR(200) NULL,
  Activo SMALLINT NOT NULL DEFAULT 1,
  Ruc VARCHAR(20) NULL,
  DocumentoIdentidad VARCHAR(20) NULL
);

CREATE TABLE IF NOT EXISTS articulostockdepartamento (
  IDArticuloStockDepartamento INT AUTO_INCREMENT PRIMARY KEY,
  IDArticulo INT NOT NULL
);

CREATE TABLE IF NOT EXISTS articulomovimientoajuste (
  IDArticuloMovimientoAjuste INT AUTO_INCREMENT PRIMARY KEY,
  IDArticulo INT NOT NULL
);

CREATE TABLE IF NOT EXISTS comprasdetalle (
  IDComprasDetalle INT AUTO_INCREMENT PRIMARY KEY,
  IDArticulo INT NOT NULL
);

CREATE TABLE IF NOT EXISTS facturadetalle (
  IDFacturaDetalle INT AUTO_INCREMENT PRIMARY KEY,
  IDArticulo INT NOT NULL
);

CREATE TABLE IF NOT EXISTS preventaitem (
  IDPreVentaItem INT AUTO_INCREMENT PRIMARY KEY,
  IDArticulo INT NOT NULL
);

CREATE TABLE IF NOT EXISTS preventaitemmateriaprima (
  IDPreVentaItemMateriaPrima INT AUTO_INCREMENT PRIMARY KEY,
  IDArticulo INT NOT NULL
);

CREATE TABLE IF NOT EXISTS departamento (
  IDDepartamento INT AUTO_INCREMENT PRIMARY KEY
);

CREATE TABLE IF NOT EXISTS compras (
  IDCompras INT AUTO_INCREMENT PRIMARY KEY
);

CREATE TABLE IF NOT EXISTS factura (
  IDFactura INT AUTO_INCREMENT PRIMARY KEY
);

CREATE TABLE IF NOT EXISTS empresa (
  IDEmpresa INT AUTO_INCREMENT PRIMARY KEY
);

CREATE TABLE IF NOT EXISTS tipocomprobante (
  IDTipoComprobante INT AUTO_INCREMENT PRIMARY KEY
);

CREATE TABLE IF NOT EXISTS preventa (
  IDPreVenta INT AUTO_INCREMENT PRIMARY KEY
);

CREATE TABLE IF NOT EXISTS documentoelectronico (
  IDDocumentoElectronico INT AUTO_INCREMENT PRIMARY KEY
);

CREATE TABLE IF NOT EXISTS automacao (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  IDFactura INT NULL,
  IDPreventaItem INT NULL,
  litros DECIMAL(18,3) NOT NULL,
  precio DECIMAL(18,2) NOT NULL,
  identificador VARCHAR(50) NULL,
  data DATETIME NOT NULL,
  bico VARCHAR(20) NULL
);
