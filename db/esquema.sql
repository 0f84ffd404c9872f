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

CREATE TABLE orden_pago (
  id INT AUTO_INCREMENT PRIMARY KEY,
  empresa_id INT NOT NULL DEFAULT 0,
  proveedor_id INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  pto_vta_id INT NOT NULL DEFAULT 0,
  usuario_id INT NOT NULL DEFAULT 0,
  nro_orden VARCHAR(20) NOT NULL DEFAULT '',
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  confirmado DATETIME NOT NULL DEFAULT '1900-01-01',
  comunicacion_linea_id INT NOT NULL DEFAULT 0,
  observaciones VARCHAR(500) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE orden_pago_linea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  orden_pago_id INT NOT NULL DEFAULT 0,
  libro_diario_id INT NOT NULL DEFAULT 0,
  cuenta_id INT NOT NULL DEFAULT 0,
  factura_id INT NOT NULL DEFAULT 0,
  gasto_id INT NOT NULL DEFAULT 0,
  orden_id INT NOT NULL DEFAULT 0,
  descripcion VARCHAR(250) NOT NULL DEFAULT '',
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  fecha DATETIME NOT NULL DEFAULT '1900-01-01',
  adicionales TEXT
);

CREATE TABLE orden_pago_retencion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  orden_pago_id INT NOT NULL DEFAULT 0,
  retencion_id INT NOT NULL DEFAULT 0,
  importe_neto DECIMAL(18,2) NOT NULL DEFAULT 0,
  importe_retenido DECIMAL(18,2) NOT NULL DEFAULT 0,
  fecha DATETIME NOT NULL DEFAULT '1900-01-01',
  nro_retencion VARCHAR(30) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE pago_prov (
  id INT AUTO_INCREMENT PRIMARY KEY,
  fecha DATETIME NOT NULL DEFAULT '1900-01-01',
  forma_pago_id INT NOT NULL DEFAULT 0,
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  apagar DECIMAL(18,2) NOT NULL DEFAULT 0,
  cotizacion DECIMAL(18,6) NOT NULL DEFAULT 0,
  conciliado TINYINT(1) NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  orden_pago_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE pago_prov_cuenta (
  id INT AUTO_INCREMENT PRIMARY KEY,
  pago_prov_id INT NOT NULL DEFAULT 0,
  entidad_cuenta_id INT NOT NULL DEFAULT 0,
  banco_sucursal_cuenta_id INT NOT NULL DEFAULT 0,
  pago_cuenta_id INT NOT NULL DEFAULT 0,
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  usuario_id INT NOT NULL DEFAULT 0,
  nro_referencia VARCHAR(50) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE pago_prov_proceso (
  id INT AUTO_INCREMENT PRIMARY KEY,
  pago_prov_id INT NOT NULL DEFAULT 0,
  orden_pago_retencion_id INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  cuenta_id INT NOT NULL DEFAULT 0,
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  apagar DECIMAL(18,2) NOT NULL DEFAULT 0,
  apagar_moneda_id INT NOT NULL DEFAULT 0,
  cuota INT NOT NULL DEFAULT 0,
  conciliado TINYINT(1) NOT NULL DEFAULT 0,
  reg_real TINYINT(1) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE gasto (
  id INT AUTO_INCREMENT PRIMARY KEY,
  proveedor_id INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  tipo VARCHAR(10) NOT NULL DEFAULT '',
  comprobante VARCHAR(50) NOT NULL DEFAULT '',
  descripcion VARCHAR(250) NOT NULL DEFAULT '',
  fecha DATETIME NOT NULL DEFAULT '1900-01-01',
  vencimiento DATETIME NOT NULL DEFAULT '1900-01-01',
  conciliado TINYINT(1) NOT NULL DEFAULT 0,
  recordatorio INT NOT NULL DEFAULT 0,
  anulado INT NOT NULL DEFAULT 0,
  gasto_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE gasto_linea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  gasto_id INT NOT NULL DEFAULT 0,
  gasto_tipo_id INT NOT NULL DEFAULT 0,
  impuesto_id INT NOT NULL DEFAULT 0,
  libro_diario_id INT NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  moneda_id INT NOT NULL DEFAULT 0,
  vto DATETIME NOT NULL DEFAULT '1900-01-01',
  descripcion VARCHAR(250) NOT NULL DEFAULT '',
  cantidad DECIMAL(18,2) NOT NULL DEFAULT 0,
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE operacion_moneda (
  id INT AUTO_INCREMENT PRIMARY KEY,
  tipo VARCHAR(10) NOT NULL DEFAULT '',
  nro_operacion VARCHAR(20) NOT NULL DEFAULT '',
  fecha DATETIME NOT NULL DEFAULT '1900-01-01',
  moneda_id INT NOT NULL DEFAULT 0,
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  iva DECIMAL(18,6) NOT NULL DEFAULT 0,
  suntuario DECIMAL(18,6) NOT NULL DEFAULT 0,
  conciliado TINYINT(1) NOT NULL DEFAULT 0,
  entidad_id INT NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  usuario_id INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  proceso_anulado_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE operacion_moneda_linea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  operacion_moneda_id INT NOT NULL DEFAULT 0,
  pago_id INT NOT NULL DEFAULT 0,
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  cotizacion DECIMAL(18,6) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE ayuda_economica (
  id INT AUTO_INCREMENT PRIMARY KEY,
  entidad_id INT NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  nro_ayuda_economica VARCHAR(20) NOT NULL DEFAULT '',
  fecha DATETIME NOT NULL DEFAULT '1900-01-01',
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  gasto DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE ayuda_renovacion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ayuda_economica_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE ayuda_renovacion_linea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ayuda_renovacion_id INT NOT NULL DEFAULT 0,
  ayuda_economica_id INT NOT NULL DEFAULT 0,
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE ayuda_cancela_ter (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ayuda_economica_id INT NOT NULL DEFAULT 0,
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE ordencompra (
  id INT AUTO_INCREMENT PRIMARY KEY,
  sucursal_id INT NOT NULL DEFAULT 0,
  fecha DATETIME NOT NULL DEFAULT '1900-01-01',
  estado VARCHAR(20) NOT NULL DEFAULT '',
  gasto_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE ordencompra_linea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ordencompra_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE orden (
  id INT AUTO_INCREMENT PRIMARY KEY,
  fecha_hora DATETIME NOT NULL DEFAULT '1900-01-01',
  taller_id INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  recibo_id INT NOT NULL DEFAULT 0,
  costo_taller DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE orden_material (
  id INT AUTO_INCREMENT PRIMARY KEY,
  orden_id INT NOT NULL DEFAULT 0,
  material_id INT NOT NULL DEFAULT 0,
  cantidad DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE rol_restriccion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  rol_id INT NOT NULL DEFAULT 0,
  formulario_id INT NOT NULL DEFAULT 0,
  seccion VARCHAR(100) NOT NULL DEFAULT '',
  adicionales TEXT
);
