-- Sample data for a first start (not used by the tests): one client with two programs and a
-- version with its files in the service database, and the launcher's options and changelog.
INSERT INTO pelmeria.cliente (ID, Nombre, Username, APIKey, DireccionActualizacion)
VALUES (1, 'Cliente Ejemplo', 'ejemplo', 'clave-ejemplo', '/tmp/horizon/actualizaciones')
ON DUPLICATE KEY UPDATE APIKey = VALUES(APIKey), DireccionActualizacion = VALUES(DireccionActualizacion);
INSERT IGNORE INTO pelmeria.clienteprograma (ID, IDCliente, Nombre, TipoArchivo, NombreBD)
VALUES (1, 1, 'Horizon Casa Central', 1, 'horizon'), (2, 1, 'Horizon Sucursal', 1, 'horizon_sucursal');
INSERT IGNORE INTO pelmeria.versionhorizon (ID, Nombre, Version) VALUES (1, 'Versión de ejemplo', '1.02.4.0');
INSERT IGNORE INTO pelmeria.versionhorizonarchivo (ID, IDVersionHorizon, Tipo, Direccion, Nombre, Checksum)
VALUES (1, 1, 'Horizon', 'Horizon', 'Horizon.Principal.exe', '');

INSERT INTO horizon.opcionessistema (ID, APIKeyPelmeRiaServicios, IDVersionHorizon, VersionMinimaSistema)
VALUES (1, 'clave-ejemplo', 1, '1.02.4.0')
ON DUPLICATE KEY UPDATE APIKeyPelmeRiaServicios = VALUES(APIKeyPelmeRiaServicios);
INSERT IGNORE INTO horizon.changelog (ID, VersionCodigo, Fecha, Tipo, Modulo, Descripcion) VALUES
 (1, 10203000, '2026-11-02', 'Novedad', 'Ventas', 'Ventas: nuevo filtro por cliente'),
 (2, 10203000, '2026-11-03', 'Corrección', 'Compras', 'Se corrigió el total de la orden'),
 (3, 10204000, '2026-12-01', 'Novedad', 'Stock', 'Stock: inventario por depósito'),
 (4, 10204000, '2026-12-02', 'Corrección', 'Ventas', 'Se corrigió el redondeo <IVA> & descuentos');
