-- Sample data for a first start (not used by the tests): one client with two programs and a
-- version with its program in the service database, and the launcher's options and changelog.
-- Rows are found by the client's key and the version's name, not by ID, so the sample is the
-- same whatever the tests left. test.sh sets @programa (the bytes of Horizon.Principal.exe,
-- the stand-in) and @suma (their MD5).
INSERT INTO pelmeria.cliente (Nombre, Username, APIKey, DireccionActualizacion)
SELECT 'Cliente Ejemplo', 'ejemplo', 'clave-ejemplo', '/tmp/horizon/actualizaciones' FROM DUAL
WHERE NOT EXISTS (SELECT 1 FROM pelmeria.cliente WHERE APIKey = 'clave-ejemplo');
SET @cliente = (SELECT MIN(ID) FROM pelmeria.cliente WHERE APIKey = 'clave-ejemplo');
UPDATE pelmeria.cliente SET DireccionActualizacion = '/tmp/horizon/actualizaciones' WHERE ID = @cliente;
DELETE FROM pelmeria.clienteprograma WHERE IDCliente = @cliente;
INSERT INTO pelmeria.clienteprograma (IDCliente, Nombre, TipoArchivo, NombreBD)
VALUES (@cliente, 'Horizon Casa Central', 1, 'horizon'), (@cliente, 'Horizon Sucursal', 1, 'horizon_sucursal');

INSERT INTO pelmeria.versionhorizon (Nombre, Version)
SELECT 'Versión de ejemplo', '1.02.4.0' FROM DUAL
WHERE NOT EXISTS (SELECT 1 FROM pelmeria.versionhorizon WHERE Nombre = 'Versión de ejemplo');
SET @version = (SELECT MIN(ID) FROM pelmeria.versionhorizon WHERE Nombre = 'Versión de ejemplo');
DELETE FROM pelmeria.versionhorizonarchivo WHERE IDVersionHorizon = @version;
INSERT INTO pelmeria.versionhorizonarchivo (IDVersionHorizon, Tipo, Direccion, Nombre, Checksum)
VALUES (@version, 'Horizon', 'Horizon', 'Horizon.Principal.exe', @suma);
DELETE a, p FROM pelmeria.archivo a LEFT JOIN pelmeria.partearchivo p ON p.IDArchivo = a.ID
WHERE a.Nombre = 'Horizon.Principal.exe' AND a.Checksum = @suma;
INSERT INTO pelmeria.archivo (Nombre, Checksum, EsCompleto) VALUES ('Horizon.Principal.exe', @suma, 1);
INSERT INTO pelmeria.partearchivo (IDArchivo, Orden, Bytes) VALUES (LAST_INSERT_ID(), 0, @programa);

DELETE FROM horizon.opcionessistema;
INSERT INTO horizon.opcionessistema (APIKeyPelmeRiaServicios, IDVersionHorizon, VersionMinimaSistema)
VALUES ('clave-ejemplo', @version, '1.02.4.0');
DELETE FROM horizon.changelog;
INSERT INTO horizon.changelog (VersionCodigo, Fecha, Tipo, Modulo, Descripcion) VALUES
 (10203000, '2026-11-02', 'Novedad', 'Ventas', 'Ventas: nuevo filtro por cliente'),
 (10203000, '2026-11-03', 'Corrección', 'Compras', 'Se corrigió el total de la orden'),
 (10204000, '2026-12-01', 'Novedad', 'Stock', 'Stock: inventario por depósito'),
 (10204000, '2026-12-02', 'Corrección', 'Ventas', 'Se corrigió el redondeo <IVA> & descuentos');
