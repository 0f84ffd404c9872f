-- The tables of modTesoreria: one a class of modEntities, named as it, with the columns the code uses.
SET NAMES utf8mb4;

CREATE TABLE empresa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  cuit VARCHAR(20) NOT NULL DEFAULT '',
  razonsocial VARCHAR(150) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE sucursal (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  empresa_id INT NOT NULL DEFAULT 0,
  pic_icon BLOB,
  adicionales TEXT
);

CREATE TABLE usuario (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  superusuario TINYINT(1) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE cuenta (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descripcion VARCHAR(150) NOT NULL DEFAULT '',
  madre_id INT NOT NULL DEFAULT 0,
  imputable VARCHAR(1) NOT NULL DEFAULT 'S',
  moneda_id INT NOT NULL DEFAULT 0,
  acobrar INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE centro_costo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  entidad_id INT NOT NULL DEFAULT 0,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE gasto_tipo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descripcion VARCHAR(150) NOT NULL DEFAULT '',
  pertenece VARCHAR(50) NOT NULL DEFAULT '',
  cuenta_id INT NOT NULL DEFAULT 0,
  centro_costo_id INT NOT NULL DEFAULT 0,
  baja TINYINT(1) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE banco_gasto_linea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  banco_gasto_id INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  impuesto_id INT NOT NULL DEFAULT 0,
  gasto_tipo_id INT NOT NULL DEFAULT 0,
  centro_costo_id INT NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE proceso_cat (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  adicionales TEXT,
  UNIQUE KEY (nombre)
);

CREATE TABLE proceso (
  id INT AUTO_INCREMENT PRIMARY KEY,
  proceso_id INT NOT NULL DEFAULT 0,
  proceso_cat_id INT NOT NULL DEFAULT 0,
  fecha_operacion DATETIME NOT NULL DEFAULT '1900-01-01',
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  comprobante VARCHAR(50) NOT NULL DEFAULT '',
  observacion VARCHAR(500) NOT NULL DEFAULT '',
  sucursal_id INT NOT NULL DEFAULT 0,
  usuario_id INT NOT NULL DEFAULT 0,
  caja_operacion_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (proceso_id)
);

CREATE TABLE libro_diario (
  id INT AUTO_INCREMENT PRIMARY KEY,
  cuenta_id INT NOT NULL DEFAULT 0,
  entidad_id INT NOT NULL DEFAULT 0,
  debe DECIMAL(18,2) NOT NULL DEFAULT 0,
  haber DECIMAL(18,2) NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  vencimiento DATETIME NOT NULL DEFAULT '1900-01-01',
  cuota INT NOT NULL DEFAULT 0,
  cuotas INT NOT NULL DEFAULT 0,
  conciliado TINYINT(1) NOT NULL DEFAULT 0,
  reg_real TINYINT(1) NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  moneda_id INT NOT NULL DEFAULT 0,
  comprobante VARCHAR(50) NOT NULL DEFAULT '',
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  factura_id INT NOT NULL DEFAULT 0,
  nro_cuota INT NOT NULL DEFAULT 0,
  grupo_cuenta_id INT NOT NULL DEFAULT 0,
  group_concat_id VARCHAR(2000) NOT NULL DEFAULT '',
  adicionales TEXT,
  KEY (proceso_id),
  KEY (cuenta_id, vencimiento),
  KEY (entidad_id)
);

-- The journal as the bank reconciliation reads and edits it (entity libro_diario_av).
CREATE VIEW libro_diario_av AS SELECT * FROM libro_diario;

CREATE TABLE libro_iva (
  id INT AUTO_INCREMENT PRIMARY KEY,
  empresa_id INT NOT NULL DEFAULT 0,
  periodo DATETIME NOT NULL DEFAULT '1900-01-01',
  cierre DATETIME NOT NULL DEFAULT '1900-01-01',
  adicionales TEXT
);

CREATE TABLE libro_iva_linea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  libro_diario_id INT NOT NULL DEFAULT 0,
  libro_iva_id INT NOT NULL DEFAULT 0,
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  usuario_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE movimiento_estado (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  efecto VARCHAR(20) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE movimiento_comprobante (
  id INT AUTO_INCREMENT PRIMARY KEY,
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  pago_tarjeta_id INT NOT NULL DEFAULT 0,
  pago_vale_id INT NOT NULL DEFAULT 0,
  pago_cuenta_id INT NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  usuario_id INT NOT NULL DEFAULT 0,
  movimiento_estado_id INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  caja_operacion_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE movimiento_cantidad (
  id INT AUTO_INCREMENT PRIMARY KEY,
  producto_id INT NOT NULL DEFAULT 0,
  deposito_id INT NOT NULL DEFAULT 0,
  cantidad DECIMAL(18,2) NOT NULL DEFAULT 0,
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  movimiento_estado_id INT NOT NULL DEFAULT 0,
  usuario_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE log (
  id INT AUTO_INCREMENT PRIMARY KEY,
  accion VARCHAR(100) NOT NULL DEFAULT '',
  tabla VARCHAR(64) NOT NULL DEFAULT '',
  registro_id INT NOT NULL DEFAULT 0,
  observacion TEXT,
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  usuario_id INT NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE parametro (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  valor VARCHAR(500) NOT NULL DEFAULT '',
  descripcion VARCHAR(500) NOT NULL DEFAULT '',
  acceso INT NOT NULL DEFAULT 0,
  modulo VARCHAR(50) NOT NULL DEFAULT '',
  sucursal_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  UNIQUE KEY (nombre, sucursal_id)
);

CREATE TABLE usuario_autorizado (
  id INT AUTO_INCREMENT PRIMARY KEY,
  usuario_id INT NOT NULL DEFAULT 0,
  permiso VARCHAR(100) NOT NULL DEFAULT '',
  descripcion VARCHAR(500) NOT NULL DEFAULT '',
  adicionales TEXT,
  UNIQUE KEY (permiso, usuario_id)
);

CREATE TABLE formulario_configuracion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre_form VARCHAR(100) NOT NULL DEFAULT '',
  json TEXT,
  adicionales TEXT
);
