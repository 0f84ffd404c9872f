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

CREATE TABLE banco (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  orden INT NOT NULL DEFAULT 0,
  nro_banco INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE banco_sucursal (
  id INT AUTO_INCREMENT PRIMARY KEY,
  banco_sucursal_id INT NOT NULL DEFAULT 0,
  banco_id INT NOT NULL DEFAULT 0,
  numero VARCHAR(20) NOT NULL DEFAULT '',
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  baja TINYINT(1) NOT NULL DEFAULT 0,
  fecha_baja DATETIME NOT NULL DEFAULT '1900-01-01',
  adicionales TEXT,
  KEY (banco_sucursal_id)
);

CREATE TABLE banco_sucursal_cuenta (
  id INT AUTO_INCREMENT PRIMARY KEY,
  banco_sucursal_id INT NOT NULL DEFAULT 0,
  numero VARCHAR(50) NOT NULL DEFAULT '',
  tipo VARCHAR(50) NOT NULL DEFAULT '',
  baja DATETIME NOT NULL DEFAULT '1900-01-01',
  empresa_id INT NOT NULL DEFAULT 0,
  cuenta_id INT NOT NULL DEFAULT 0,
  moneda_id INT NOT NULL DEFAULT 0,
  monto DECIMAL(18,2) NOT NULL DEFAULT 0,
  tarjeta_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE banco_cuenta_acuerdo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  banco_sucursal_cuenta_id INT NOT NULL DEFAULT 0,
  tope DECIMAL(18,2) NOT NULL DEFAULT 0,
  interes DECIMAL(18,6) NOT NULL DEFAULT 0,
  tope_excedente DECIMAL(18,2) NOT NULL DEFAULT 0,
  interes_excedente DECIMAL(18,6) NOT NULL DEFAULT 0,
  desde DATETIME NOT NULL DEFAULT '1900-01-01',
  hasta DATETIME NOT NULL DEFAULT '1900-01-01',
  adicionales TEXT
);

CREATE TABLE banco_gasto (
  id INT AUTO_INCREMENT PRIMARY KEY,
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  banco_sucursal_cuenta_id INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE banco_operacion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  tipo VARCHAR(50) NOT NULL DEFAULT '',
  nro_referencia VARCHAR(50) NOT NULL DEFAULT '',
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  fecha_diferida DATETIME NOT NULL DEFAULT '1900-01-01',
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  saldo DECIMAL(18,2) NOT NULL DEFAULT 0,
  usuario_id INT NOT NULL DEFAULT 0,
  usuario_realiza_id INT NOT NULL DEFAULT 0,
  observacion VARCHAR(500) NOT NULL DEFAULT '',
  cuenta_id INT NOT NULL DEFAULT 0,
  banco_sucursal_cuenta_origen_id INT NOT NULL DEFAULT 0,
  banco_sucursal_cuenta_destino_id INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE banco_operacion_cheque (
  id INT AUTO_INCREMENT PRIMARY KEY,
  cheque_id INT NOT NULL DEFAULT 0,
  banco_operacion_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE banco_operacion_comprobante (
  id INT AUTO_INCREMENT PRIMARY KEY,
  pago_cuenta_id INT NOT NULL DEFAULT 0,
  banco_operacion_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE banco_conciliacion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  libro_diario_id INT NOT NULL DEFAULT 0,
  banco_conciliado DATETIME NOT NULL DEFAULT '1900-01-01',
  usuario_id INT NOT NULL DEFAULT 0,
  observaciones VARCHAR(500) NOT NULL DEFAULT '',
  adicionales TEXT,
  KEY (libro_diario_id)
);

CREATE TABLE cheque (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nro_cheque VARCHAR(30) NOT NULL DEFAULT '',
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  fecha_emision DATETIME NOT NULL DEFAULT '1900-01-01',
  vencimiento DATETIME NOT NULL DEFAULT '1900-01-01',
  banco_sucursal_cuenta_id INT NOT NULL DEFAULT 0,
  paguese_a VARCHAR(150) NOT NULL DEFAULT '',
  pertenece VARCHAR(20) NOT NULL DEFAULT '',
  banco VARCHAR(100) NOT NULL DEFAULT '',
  banco_id INT NOT NULL DEFAULT 0,
  titular_cuenta VARCHAR(150) NOT NULL DEFAULT '',
  e_cheq TINYINT(1) NOT NULL DEFAULT 0,
  rechazado DATETIME NOT NULL DEFAULT '1900-01-01',
  conciliacion_banco TINYINT(1) NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (nro_cheque)
);

CREATE TABLE cheque_movimiento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  cheque_id INT NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  movimiento_estado_id INT NOT NULL DEFAULT 0,
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  banco_operacion_id INT NOT NULL DEFAULT 0,
  libro_diario_id INT NOT NULL DEFAULT 0,
  pago_id INT NOT NULL DEFAULT 0,
  pago_prov_id INT NOT NULL DEFAULT 0,
  transferencia_linea_id INT NOT NULL DEFAULT 0,
  caja_operacion_id INT NOT NULL DEFAULT 0,
  entidad_id INT NOT NULL DEFAULT 0,
  prestamo_linea_id INT NOT NULL DEFAULT 0,
  prestamo_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (cheque_id),
  KEY (libro_diario_id)
);

CREATE TABLE billete (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nro_serie VARCHAR(30) NOT NULL DEFAULT '',
  denominacion DECIMAL(18,2) NOT NULL DEFAULT 0,
  moneda_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE billete_movimiento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  tipo VARCHAR(20) NOT NULL DEFAULT '',
  proceso_id INT NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  billete_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (billete_id)
);

CREATE TABLE tarjeta (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  tipo VARCHAR(50) NOT NULL DEFAULT '',
  activo TINYINT(1) NOT NULL DEFAULT 0,
  cuenta_id INT NOT NULL DEFAULT 0,
  tarjeta_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE tarjeta_plastico (
  id INT AUTO_INCREMENT PRIMARY KEY,
  banco_sucursal_cuenta_id INT NOT NULL DEFAULT 0,
  nro VARCHAR(30) NOT NULL DEFAULT '',
  descripcion VARCHAR(150) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE tarjeta_banco (
  id INT AUTO_INCREMENT PRIMARY KEY,
  tarjeta_id INT NOT NULL DEFAULT 0,
  banco_id INT NOT NULL DEFAULT 0,
  tarjeta_cobro_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE tarjeta_cobro (
  id INT AUTO_INCREMENT PRIMARY KEY,
  tarjeta_id INT NOT NULL DEFAULT 0,
  cuota INT NOT NULL DEFAULT 0,
  recargo DECIMAL(18,6) NOT NULL DEFAULT 0,
  activo TINYINT(1) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE tarjeta_promocion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  tarjeta_cobro_id INT NOT NULL DEFAULT 0,
  banco_id INT NOT NULL DEFAULT 0,
  tarjeta_comercio_id INT NOT NULL DEFAULT 0,
  descripcion VARCHAR(150) NOT NULL DEFAULT '',
  desde DATETIME NOT NULL DEFAULT '1900-01-01',
  hasta DATETIME NOT NULL DEFAULT '1900-01-01',
  activo TINYINT(1) NOT NULL DEFAULT 0,
  porcentaje_banco DECIMAL(18,6) NOT NULL DEFAULT 0,
  porcentaje_comercio DECIMAL(18,6) NOT NULL DEFAULT 0,
  porcentaje_tarjeta DECIMAL(18,6) NOT NULL DEFAULT 0,
  tope_cliente DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE tarjeta_comercio (
  id INT AUTO_INCREMENT PRIMARY KEY,
  tarjeta_id INT NOT NULL DEFAULT 0,
  nro_comercio VARCHAR(30) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE tarjeta_comercio_posnet (
  id INT AUTO_INCREMENT PRIMARY KEY,
  tarjeta_comercio_id INT NOT NULL DEFAULT 0,
  posnet_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE tarjeta_liquidacion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nro_liquidacion VARCHAR(30) NOT NULL DEFAULT '',
  tarjeta_id INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE posnet (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descripcion VARCHAR(100) NOT NULL DEFAULT '',
  sucursal_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE lote (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nro_lote INT NOT NULL DEFAULT 0,
  posnet_id INT NOT NULL DEFAULT 0,
  fecha_cierre DATETIME NOT NULL DEFAULT '1900-01-01',
  usuario_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE convenio (
  id INT AUTO_INCREMENT PRIMARY KEY,
  entidad_id INT NOT NULL DEFAULT 0,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  cuenta_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);
