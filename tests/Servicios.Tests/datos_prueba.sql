-- Datos de prueba del servicio web (los carga tests/ejecutar.sh antes de las pruebas).
USE gestordocumental;

INSERT IGNORE INTO usuarios_servicio (Usuario, Contrasena, Activo) VALUES
    ('servicio', 'clave-servicio', TRUE),
    ('baja', 'clave-baja', FALSE);

INSERT IGNORE INTO procesos (IdProceso, Referencia, NombreProceso, Correo) VALUES
    (1001, 'REF-1001', 'Licencia de obra', 'cliente.uno@correo.example'),
    (1002, 'REF-1002', 'Régimen 20Bis: Zona Franca (Año 2024)', 'correo-no-valido'),
    (1003, 'REF-1003', 'Archivo de expedientes', NULL);

INSERT IGNORE INTO documentos (IdDocumento, IdProceso, IdBiblioteca, Nombre, Extension, Contenido) VALUES
    (1, 1001, 2088, 'Contrato de arrendamiento.pdf', 'pdf', 'Contenido del contrato de arrendamiento'),
    (2, 1001, 2088, 'Cédula #1, año.txt', 'txt', 'Cedula de identidad'),
    (3, 1002, 2088, 'Solicitud Zona Franca.pdf', 'pdf', 'Solicitud 20Bis'),
    (4, 1001, 3001, 'Plano.txt', 'txt', 'Plano de la obra');

INSERT IGNORE INTO firmas_pendientes (IdFirma, Referencia, Correo, Nombre, UrlFirma) VALUES
    (1, 'REF-1001', 'firmante.uno@correo.example', 'Firmante Uno', 'http://127.0.0.1:8090/firmas?idGestion=1001');
