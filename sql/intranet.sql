-- Base de datos "intranet" del programa de escritorio: las tablas y columnas que leen y escriben sus
-- consultas (src/*.vb). Sin datos. Las tablas de destino de cada tipo de fichero
-- (gestorDocumental_gestion_upload.tabla_upload) y las columnas que nombran los datos (cod_campo,
-- campo_id_tabla_origen) las crea quien configura esos tipos.
CREATE DATABASE IF NOT EXISTS intranet CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE intranet;

-- Empleados y directorio
CREATE TABLE IF NOT EXISTS empleados (
    cod_empleado INT AUTO_INCREMENT PRIMARY KEY,
    cod_RRHH VARCHAR(20) NULL,
    nombre VARCHAR(100) NULL,
    apellidos VARCHAR(150) NULL,
    nombre_completo VARCHAR(255) NULL,
    email VARCHAR(150) NULL,
    id_email INT NULL,
    delegacion_domicilio VARCHAR(100) NULL
);

CREATE TABLE IF NOT EXISTS emails_zimbra (
    id_email INT AUTO_INCREMENT PRIMARY KEY,
    email VARCHAR(150) NULL
);

CREATE TABLE IF NOT EXISTS delegaciones (
    id_delegacion INT AUTO_INCREMENT PRIMARY KEY,
    delegacion VARCHAR(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS empleados_dlg_gestion (
    id_empleado_dlg_gestion INT AUTO_INCREMENT PRIMARY KEY,
    id_empleado INT NOT NULL,
    id_delegacion INT NOT NULL,
    f_fin DATE NULL
);

CREATE TABLE IF NOT EXISTS empresas (
    id_empresa INT AUTO_INCREMENT PRIMARY KEY,
    cod_empresa INT NULL,
    empresa VARCHAR(150) NULL
);

CREATE TABLE IF NOT EXISTS cuentas_cotizacion (
    id_cuenta_cotizacion INT AUTO_INCREMENT PRIMARY KEY,
    id_delegacion INT NULL
);

CREATE TABLE IF NOT EXISTS centros_cotizacion (
    id_centro_cotizacion INT AUTO_INCREMENT PRIMARY KEY,
    id_cuenta_cotizacion INT NULL,
    cod_empresa INT NULL
);

CREATE TABLE IF NOT EXISTS centros_trabajo (
    id_centro_trabajo INT AUTO_INCREMENT PRIMARY KEY,
    centro_trabajo VARCHAR(150) NULL,
    cod_empresa INT NULL
);

CREATE TABLE IF NOT EXISTS historico_contratos (
    id_historico_contrato INT AUTO_INCREMENT PRIMARY KEY,
    cod_empleado INT NOT NULL,
    id_centro_cotizacion INT NULL,
    f_alta DATE NULL,
    f_baja DATE NULL
);

CREATE TABLE IF NOT EXISTS contratos_centros_trabajo (
    id_contrato_centro_trabajo INT AUTO_INCREMENT PRIMARY KEY,
    id_historico_contrato INT NOT NULL,
    id_centro_trabajo INT NOT NULL,
    f_inicio DATE NULL,
    f_fin DATE NULL
);

CREATE TABLE IF NOT EXISTS tipos_retribucion (
    id_tipo_retribucion INT AUTO_INCREMENT PRIMARY KEY,
    cod_retribucion VARCHAR(20) NULL
);

CREATE TABLE IF NOT EXISTS lineas_telefonicas (
    id_linea INT AUTO_INCREMENT PRIMARY KEY,
    num_corto VARCHAR(20) NULL,
    num_largo VARCHAR(20) NULL
);

CREATE TABLE IF NOT EXISTS historico_lineas_empleados (
    id_historico_linea INT AUTO_INCREMENT PRIMARY KEY,
    id_empleado INT NOT NULL,
    id_linea INT NOT NULL,
    f_fin DATE NULL
);

-- Permisos (slugs) de cada empleado: propios y de sus roles
CREATE TABLE IF NOT EXISTS permissions (
    id INT AUTO_INCREMENT PRIMARY KEY,
    slug VARCHAR(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS permission_user (
    user_id INT NOT NULL,
    permission_id INT NOT NULL,
    PRIMARY KEY (user_id, permission_id)
);

CREATE TABLE IF NOT EXISTS role_user (
    user_id INT NOT NULL,
    role_id INT NOT NULL,
    PRIMARY KEY (user_id, role_id)
);

CREATE TABLE IF NOT EXISTS permission_role (
    role_id INT NOT NULL,
    permission_id INT NOT NULL,
    PRIMARY KEY (role_id, permission_id)
);

-- Accesos al programa
CREATE TABLE IF NOT EXISTS gstpr_acceso (
    id_acceso INT AUTO_INCREMENT PRIMARY KEY,
    fecha_salida DATETIME NULL
);

-- Clasificación: módulo -> submódulo -> tipo de fichero
CREATE TABLE IF NOT EXISTS modulos (
    id_modulo INT AUTO_INCREMENT PRIMARY KEY,
    modulo VARCHAR(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS submodulos (
    id_submodulo INT AUTO_INCREMENT PRIMARY KEY,
    id_modulo INT NOT NULL,
    submodulo VARCHAR(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS tipos_ficheros (
    id_tipo_fichero INT AUTO_INCREMENT PRIMARY KEY,
    id_submodulo INT NULL,
    tipo_fichero VARCHAR(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS rutas (
    id_ruta INT AUTO_INCREMENT PRIMARY KEY,
    ruta VARCHAR(255) NOT NULL
);

-- Ficheros subidos y su gestión
CREATE TABLE IF NOT EXISTS uploads (
    id_upload INT AUTO_INCREMENT PRIMARY KEY,
    nombre_fichero VARCHAR(255) NULL,
    extension VARCHAR(20) NULL,
    id_estado INT NULL,
    id_empleado_upload INT NULL,
    fh_upload DATETIME NULL,
    tam_bytes BIGINT NULL,
    hash VARCHAR(32) NULL,
    id_tipo_fichero INT NULL
);

CREATE TABLE IF NOT EXISTS gestorDocumental_gestion_upload (
    id_gestordocumental INT AUTO_INCREMENT PRIMARY KEY,
    id_tipo_fichero INT NOT NULL,
    documento VARCHAR(150) NULL,
    tabla_upload VARCHAR(64) NULL,
    id_ruta INT NULL,
    f_eliminar DATETIME NULL
);

CREATE TABLE IF NOT EXISTS gestorDocumental_gestion_upload_campos (
    id_campo INT AUTO_INCREMENT PRIMARY KEY,
    id_gestordocumental INT NOT NULL,
    cod_campo VARCHAR(64) NOT NULL,
    nombre_button VARCHAR(100) NULL,
    tabla_origen_campo VARCHAR(64) NULL,
    campo_id_tabla VARCHAR(64) NULL,
    campo_visible_tabla VARCHAR(255) NULL,
    campo_ver_doc VARCHAR(64) NULL,
    tipo_campo INT NULL,
    setcolumnspan INT NULL,
    is_enable INT NULL,
    consulta TEXT NULL,
    is_principal TINYINT NOT NULL DEFAULT 0,
    is_visible_campo_requerido TINYINT NOT NULL DEFAULT 1,
    f_eliminar DATETIME NULL
);

CREATE TABLE IF NOT EXISTS gestorDocumental_gestion_upload_tipos_cola (
    id_tipo_cola INT AUTO_INCREMENT PRIMARY KEY,
    cod_tipo_cola VARCHAR(100) NULL,
    tabla_origen VARCHAR(64) NULL,
    campo_id_tabla_origen VARCHAR(64) NULL,
    campo_codigo_tabla_origen VARCHAR(64) NULL,
    consulta TEXT NULL,
    clausula_where TEXT NULL,
    autobusqueda INT NOT NULL DEFAULT 0,
    f_eliminar DATETIME NULL
);

CREATE TABLE IF NOT EXISTS gestorDocumental_gestion_upload_cola (
    id_colaupload INT AUTO_INCREMENT PRIMARY KEY,
    id_upload INT NOT NULL,
    id_modulo INT NULL,
    id_submodulo INT NULL,
    id_tipo_fichero INT NULL,
    cod_empleado INT NULL,
    id_delegacion INT NULL,
    e_crear INT NULL,
    f_crear DATETIME NULL,
    e_gestionar INT NULL,
    f_gestionar DATETIME NULL,
    e_eliminar INT NULL,
    f_eliminar DATETIME NULL
);

-- Formulario de descarga (Gest_Docum): modelos y estructuras
CREATE TABLE IF NOT EXISTS clientes (
    id_cliente INT AUTO_INCREMENT PRIMARY KEY,
    cliente VARCHAR(150) NOT NULL
);

CREATE TABLE IF NOT EXISTS asuntos (
    id_asunto INT AUTO_INCREMENT PRIMARY KEY,
    asunto VARCHAR(150) NOT NULL,
    estado_asunto_libro VARCHAR(50) NULL
);

CREATE TABLE IF NOT EXISTS flota_vehiculos (
    id_vehiculo INT AUTO_INCREMENT PRIMARY KEY,
    matricula VARCHAR(20) NOT NULL
);

CREATE TABLE IF NOT EXISTS empleados_uploads_dnis (
    id_empleado_upload_dni INT AUTO_INCREMENT PRIMARY KEY,
    id_empleado INT NOT NULL,
    id_upload INT NOT NULL
);

CREATE TABLE IF NOT EXISTS gestorDocumental_modelos (
    id_modelo INT AUTO_INCREMENT PRIMARY KEY,
    modelo VARCHAR(150) NOT NULL,
    id_cliente INT NULL
);

CREATE TABLE IF NOT EXISTS gestorDocumental_modelos_estructura (
    id_modelo_estructura INT AUTO_INCREMENT PRIMARY KEY,
    id_modelo INT NOT NULL,
    id_padre INT NULL,
    nombre VARCHAR(150) NOT NULL,
    id_tipo_fichero INT NULL
);

CREATE TABLE IF NOT EXISTS gestorDocumental_cabeceras (
    id_cabecera INT AUTO_INCREMENT PRIMARY KEY,
    nombre VARCHAR(150) NOT NULL,
    id_modelo INT NULL,
    estado VARCHAR(50) NULL,
    fh_creacion DATETIME NULL,
    cod_empleado_creacion INT NULL
);

CREATE TABLE IF NOT EXISTS gestorDocumental_cabeceras_estructura (
    id_cabecera_estructura INT AUTO_INCREMENT PRIMARY KEY,
    id_cabecera INT NOT NULL,
    id_padre INT NULL,
    nombre VARCHAR(150) NOT NULL,
    id_tipo_fichero INT NULL,
    f_eliminar DATETIME NULL,
    empleado_eliminar INT NULL
);
