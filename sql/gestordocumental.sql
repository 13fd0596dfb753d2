-- Base de datos del servicio web (src/Services.cs): los procedimientos almacenados que el servicio llama por
-- SqlClient (el sustituto TDS de stubs/SqlServerTds los pasa a MariaDB como CALL), los procesos y documentos
-- del portal de procesos (los lee y escribe el sustituto de stubs/ServiciosExternos, de modo que los ID de
-- documento coinciden) y los lotes que guarda el sustituto del API de documentos.
-- Se carga con: mysql --default-character-set=utf8mb4 < sql/gestordocumental.sql (idempotente).
CREATE DATABASE IF NOT EXISTS gestordocumental CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE gestordocumental;

-- Usuarios que pueden llamar a los métodos del servicio (SP_Verificar).
CREATE TABLE IF NOT EXISTS usuarios_servicio (
    Usuario VARCHAR(100) NOT NULL PRIMARY KEY,
    Contrasena VARCHAR(100) NOT NULL,
    Activo BOOLEAN NOT NULL DEFAULT TRUE
);

-- Procesos del portal; Correo es el valor del campo de correo del proceso (sp_ConsultaProcesosConValor).
CREATE TABLE IF NOT EXISTS procesos (
    IdProceso INT NOT NULL PRIMARY KEY,
    Referencia VARCHAR(100) NOT NULL UNIQUE,
    NombreProceso VARCHAR(255) NOT NULL,
    Correo VARCHAR(255) NULL
);

-- Documentos vinculados a un proceso bajo un término de biblioteca.
CREATE TABLE IF NOT EXISTS documentos (
    IdDocumento INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    IdProceso INT NOT NULL,
    IdBiblioteca INT NOT NULL,
    Nombre VARCHAR(255) NOT NULL,
    Extension VARCHAR(20) NOT NULL,
    Contenido LONGBLOB NOT NULL,
    FechaIntegracion DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
    KEY (IdProceso, IdBiblioteca),
    FOREIGN KEY (IdProceso) REFERENCES procesos (IdProceso)
);

-- Enlaces de firma pendientes (Urlfirmas).
CREATE TABLE IF NOT EXISTS firmas_pendientes (
    IdFirma INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    Referencia VARCHAR(100) NOT NULL,
    Correo VARCHAR(255) NOT NULL,
    Nombre VARCHAR(255) NOT NULL,
    UrlFirma VARCHAR(500) NOT NULL
);

-- Archivos de los lotes guardados en el API de documentos (/api/GuardarLote, /api/ObtenerLote).
CREATE TABLE IF NOT EXISTS lotes_archivos (
    IdArchivo INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    CodigoSistema VARCHAR(100) NOT NULL,
    CodigoTipoTramite VARCHAR(100) NOT NULL,
    CodigoTramite VARCHAR(300) NOT NULL,
    Usuario VARCHAR(100) NULL,
    Nombre VARCHAR(255) NOT NULL,
    Extension VARCHAR(20) NULL,
    Contenido LONGBLOB NOT NULL,
    FechaLote DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
    KEY (CodigoSistema, CodigoTipoTramite, CodigoTramite)
);

-- Procedimientos que llama el servicio.
DELIMITER //

CREATE OR REPLACE PROCEDURE SP_Verificar(IN pUsuario VARCHAR(100), IN pContrasena VARCHAR(100))
BEGIN
    DECLARE vValido BOOLEAN DEFAULT FALSE;
    SELECT COUNT(*) > 0 INTO vValido
      FROM usuarios_servicio
     WHERE Usuario = pUsuario AND Contrasena = pContrasena COLLATE utf8mb4_bin AND Activo;
    SELECT IF(vValido, 'Credenciales válidas.', 'Credenciales no válidas.') AS Mensaje, vValido AS valido;
END //

CREATE OR REPLACE PROCEDURE sp_DatosDocumentos_Proceso(IN pReferencia VARCHAR(100), IN pIdBiblioteca VARCHAR(20))
BEGIN
    SELECT d.IdDocumento AS ID, d.Nombre, d.Extension, d.IdProceso
      FROM documentos d JOIN procesos p ON p.IdProceso = d.IdProceso
     WHERE p.Referencia = pReferencia AND d.IdBiblioteca = pIdBiblioteca
     ORDER BY d.IdDocumento;
END //

CREATE OR REPLACE PROCEDURE sp_DatosDocumentoProceso(IN pReferencia VARCHAR(100), IN pIdBiblioteca VARCHAR(20))
BEGIN
    SELECT d.IdDocumento AS ID, d.Nombre, d.Extension, d.IdProceso
      FROM documentos d JOIN procesos p ON p.IdProceso = d.IdProceso
     WHERE p.Referencia = pReferencia AND d.IdBiblioteca = pIdBiblioteca
     ORDER BY d.IdDocumento DESC
     LIMIT 1;
END //

CREATE OR REPLACE PROCEDURE sp_NombreProceso(IN pReferencia VARCHAR(100))
BEGIN
    SELECT IdProceso, NombreProceso FROM procesos WHERE Referencia = pReferencia;
END //

CREATE OR REPLACE PROCEDURE Urlfirmas()
BEGIN
    SELECT Correo, Referencia, Nombre, UrlFirma AS urlFirma FROM firmas_pendientes ORDER BY IdFirma;
END //

CREATE OR REPLACE PROCEDURE sp_ConsultaProcesosConValor()
BEGIN
    SELECT Correo AS MailValue, Referencia FROM procesos
     WHERE Correo IS NOT NULL AND Correo <> ''
     ORDER BY IdProceso;
END //

DELIMITER ;
