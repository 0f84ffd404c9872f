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

-- pagos: payments, methods, receipts, invoices, accruals

CREATE TABLE pago (
  id INT AUTO_INCREMENT PRIMARY KEY,
  recibo_id INT NOT NULL DEFAULT 0,
  factura_id INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  forma_pago_id INT NOT NULL DEFAULT 0,
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  vuelto TINYINT(1) NOT NULL DEFAULT 0,
  recargo DECIMAL(18,6) NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (recibo_id),
  KEY (factura_id),
  KEY (proceso_id),
  KEY (forma_pago_id)
);

CREATE TABLE pago_tarjeta (
  id INT AUTO_INCREMENT PRIMARY KEY,
  pago_id INT NOT NULL DEFAULT 0,
  fecha DATETIME NOT NULL DEFAULT '1900-01-01',
  vencimiento DATETIME NOT NULL DEFAULT '1900-01-01',
  pago_tarjeta_id INT NOT NULL DEFAULT 0,
  cuotas INT NOT NULL DEFAULT 0,
  cupon INT NOT NULL DEFAULT 0,
  tarjeta_cobro_id INT NOT NULL DEFAULT 0,
  tarjeta_banco_id INT NOT NULL DEFAULT 0,
  tarjeta_promocion_id INT NOT NULL DEFAULT 0,
  lote_id INT NOT NULL DEFAULT 0,
  porcentaje_banco DECIMAL(18,6) NOT NULL DEFAULT 0,
  porcentaje_comercio DECIMAL(18,6) NOT NULL DEFAULT 0,
  porcentaje_tarjeta DECIMAL(18,6) NOT NULL DEFAULT 0,
  tope_cliente DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (pago_id),
  KEY (pago_tarjeta_id),
  KEY (tarjeta_cobro_id),
  KEY (tarjeta_banco_id),
  KEY (tarjeta_promocion_id),
  KEY (lote_id)
);

CREATE TABLE pago_ctacte (
  id INT AUTO_INCREMENT PRIMARY KEY,
  pago_id INT NOT NULL DEFAULT 0,
  cuotas INT NOT NULL DEFAULT 0,
  vencimiento DATETIME NOT NULL DEFAULT '1900-01-01',
  comprobante VARCHAR(50) NOT NULL DEFAULT '',
  adicionales TEXT,
  KEY (pago_id)
);

CREATE TABLE pago_cuenta (
  id INT AUTO_INCREMENT PRIMARY KEY,
  pago_id INT NOT NULL DEFAULT 0,
  banco_sucursal_cuenta_id INT NOT NULL DEFAULT 0,
  orden_pago_id INT NOT NULL DEFAULT 0,
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  nro_referencia VARCHAR(50) NOT NULL DEFAULT '',
  adicionales TEXT,
  KEY (pago_id),
  KEY (banco_sucursal_cuenta_id),
  KEY (orden_pago_id)
);

CREATE TABLE pago_detalle (
  id INT AUTO_INCREMENT PRIMARY KEY,
  factura_id INT NOT NULL DEFAULT 0,
  gasto_id INT NOT NULL DEFAULT 0,
  forma_pago_id INT NOT NULL DEFAULT 0,
  cuota INT NOT NULL DEFAULT 0,
  vencimiento DATETIME NOT NULL DEFAULT '1900-01-01',
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (factura_id),
  KEY (gasto_id),
  KEY (forma_pago_id)
);

CREATE TABLE pago_digital (
  id INT AUTO_INCREMENT PRIMARY KEY,
  pago_id INT NOT NULL DEFAULT 0,
  cuenta_digital_id INT NOT NULL DEFAULT 0,
  fecha_pago DATETIME NOT NULL DEFAULT '1900-01-01',
  importe_bruto DECIMAL(18,2) NOT NULL DEFAULT 0,
  importe_comision DECIMAL(18,2) NOT NULL DEFAULT 0,
  nro_cupon VARCHAR(50) NOT NULL DEFAULT '',
  registrado TINYINT(1) NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (pago_id),
  KEY (cuenta_digital_id)
);

CREATE TABLE pago_retencion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  pago_id INT NOT NULL DEFAULT 0,
  retencion_id INT NOT NULL DEFAULT 0,
  nro_retencion VARCHAR(50) NOT NULL DEFAULT '',
  fecha DATETIME NOT NULL DEFAULT '1900-01-01',
  adicionales TEXT,
  KEY (pago_id),
  KEY (retencion_id)
);

CREATE TABLE pago_vale (
  id INT AUTO_INCREMENT PRIMARY KEY,
  pago_id INT NOT NULL DEFAULT 0,
  entidad_id INT NOT NULL DEFAULT 0,
  nro_comprobante VARCHAR(50) NOT NULL DEFAULT '',
  cuotas INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (pago_id),
  KEY (entidad_id)
);

CREATE TABLE pago_vale_linea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  pago_vale_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (pago_vale_id)
);

CREATE TABLE forma_pago (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  tipo VARCHAR(50) NOT NULL DEFAULT '',
  orden INT NOT NULL DEFAULT 0,
  aplicable VARCHAR(100) NOT NULL DEFAULT '',
  operacion_conciliada VARCHAR(10) NOT NULL DEFAULT '',
  moneda_id INT NOT NULL DEFAULT 0,
  cuenta_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (moneda_id),
  KEY (cuenta_id)
);

CREATE TABLE forma_pago_combinacion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  forma_pago_id INT NOT NULL DEFAULT 0,
  entidad_id INT NOT NULL DEFAULT 0,
  cuotas INT NOT NULL DEFAULT 0,
  servicio_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (forma_pago_id),
  KEY (entidad_id),
  KEY (servicio_id)
);

CREATE TABLE forma_pago_sucursal (
  id INT AUTO_INCREMENT PRIMARY KEY,
  forma_pago_id INT NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (forma_pago_id),
  KEY (sucursal_id)
);

CREATE TABLE planes_financiacion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  empresa_id INT NOT NULL DEFAULT 0,
  forma_pago_id INT NOT NULL DEFAULT 0,
  cuota INT NOT NULL DEFAULT 0,
  interes DECIMAL(18,6) NOT NULL DEFAULT 0,
  dias_vencimiento INT NOT NULL DEFAULT 0,
  cuenta_interes_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (empresa_id),
  KEY (forma_pago_id),
  KEY (cuenta_interes_id)
);

CREATE TABLE cuenta_digital (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descripcion VARCHAR(250) NOT NULL DEFAULT '',
  fecha_alta DATETIME NOT NULL DEFAULT '1900-01-01',
  entidad_id INT NOT NULL DEFAULT 0,
  cuenta_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (entidad_id),
  KEY (cuenta_id)
);

CREATE TABLE recibo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nro_recibo VARCHAR(20) NOT NULL DEFAULT '',
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  cliente_id INT NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  usuario_id INT NOT NULL DEFAULT 0,
  pto_vta_id INT NOT NULL DEFAULT 0,
  tipo VARCHAR(50) NOT NULL DEFAULT '',
  tipo_recibo VARCHAR(30) NOT NULL DEFAULT '',
  observaciones VARCHAR(500) NOT NULL DEFAULT '',
  conciliado TINYINT(1) NOT NULL DEFAULT 0,
  anulado INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  comunicacion_linea_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (cliente_id),
  KEY (sucursal_id),
  KEY (usuario_id),
  KEY (pto_vta_id),
  KEY (proceso_id),
  KEY (comunicacion_linea_id)
);

CREATE TABLE recibo_linea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  recibo_id INT NOT NULL DEFAULT 0,
  comprobante VARCHAR(50) NOT NULL DEFAULT '',
  cuenta_id INT NOT NULL DEFAULT 0,
  cuota INT NOT NULL DEFAULT 0,
  nro_cuota INT NOT NULL DEFAULT 0,
  moneda_id INT NOT NULL DEFAULT 0,
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  vencimiento DATETIME NOT NULL DEFAULT '1900-01-01',
  descripcion VARCHAR(250) NOT NULL DEFAULT '',
  factura_id INT NOT NULL DEFAULT 0,
  ayuda_economica_id INT NOT NULL DEFAULT 0,
  tipo_comprobante_id INT NOT NULL DEFAULT 0,
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  adicionales TEXT,
  KEY (recibo_id),
  KEY (cuenta_id),
  KEY (moneda_id),
  KEY (factura_id),
  KEY (ayuda_economica_id),
  KEY (tipo_comprobante_id)
);

CREATE TABLE recibo_caracteristica (
  id INT AUTO_INCREMENT PRIMARY KEY,
  recibo_id INT NOT NULL DEFAULT 0,
  caracteristica_id INT NOT NULL DEFAULT 0,
  observacion_inicio VARCHAR(500) NOT NULL DEFAULT '',
  observacion_fin VARCHAR(500) NOT NULL DEFAULT '',
  inicio DATETIME NOT NULL DEFAULT '1900-01-01',
  fin DATETIME NOT NULL DEFAULT '1900-01-01',
  usuario_inicio_id INT NOT NULL DEFAULT 0,
  usuario_fin_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (recibo_id),
  KEY (caracteristica_id),
  KEY (usuario_inicio_id),
  KEY (usuario_fin_id)
);

CREATE TABLE factura (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nro_factura VARCHAR(20) NOT NULL DEFAULT '',
  tipo VARCHAR(50) NOT NULL DEFAULT '',
  tipo_factura VARCHAR(30) NOT NULL DEFAULT '',
  fecha DATETIME NOT NULL DEFAULT '1900-01-01',
  vencimiento DATETIME NOT NULL DEFAULT '1900-01-01',
  sucursal_id INT NOT NULL DEFAULT 0,
  entidad_id INT NOT NULL DEFAULT 0,
  usuario_id INT NOT NULL DEFAULT 0,
  pto_vta_id INT NOT NULL DEFAULT 0,
  conciliado TINYINT(1) NOT NULL DEFAULT 0,
  observacion VARCHAR(500) NOT NULL DEFAULT '',
  proceso_id INT NOT NULL DEFAULT 0,
  comunicacion_linea_id INT NOT NULL DEFAULT 0,
  prefactura_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (sucursal_id),
  KEY (entidad_id),
  KEY (usuario_id),
  KEY (pto_vta_id),
  KEY (proceso_id),
  KEY (comunicacion_linea_id),
  KEY (prefactura_id)
);

CREATE TABLE factura_linea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  factura_id INT NOT NULL DEFAULT 0,
  moneda_id INT NOT NULL DEFAULT 0,
  servicio_id INT NOT NULL DEFAULT 0,
  producto_id INT NOT NULL DEFAULT 0,
  producto_stk_id INT NOT NULL DEFAULT 0,
  gasto_tipo_id INT NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  entidad_id INT NOT NULL DEFAULT 0,
  cod_bar VARCHAR(50) NOT NULL DEFAULT '',
  nro_remito VARCHAR(30) NOT NULL DEFAULT '',
  descripcion VARCHAR(250) NOT NULL DEFAULT '',
  cantidad DECIMAL(18,2) NOT NULL DEFAULT 0,
  precio DECIMAL(18,2) NOT NULL DEFAULT 0,
  bonificacion DECIMAL(18,2) NOT NULL DEFAULT 0,
  iva DECIMAL(18,6) NOT NULL DEFAULT 0,
  vencimiento DATETIME NOT NULL DEFAULT '1900-01-01',
  adicionales TEXT,
  KEY (factura_id),
  KEY (moneda_id),
  KEY (servicio_id),
  KEY (producto_id),
  KEY (producto_stk_id),
  KEY (gasto_tipo_id),
  KEY (sucursal_id),
  KEY (entidad_id)
);

CREATE TABLE factura_impuesto (
  id INT AUTO_INCREMENT PRIMARY KEY,
  factura_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (factura_id)
);

CREATE TABLE factura_linea_precio (
  id INT AUTO_INCREMENT PRIMARY KEY,
  factura_linea_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (factura_linea_id)
);

CREATE TABLE FacturaCalculadora (
  id INT AUTO_INCREMENT PRIMARY KEY,
  factura_id INT NOT NULL DEFAULT 0,
  tipo INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (factura_id)
);

CREATE TABLE devengamiento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  tipo VARCHAR(50) NOT NULL DEFAULT '',
  usuario_id INT NOT NULL DEFAULT 0,
  observacion VARCHAR(500) NOT NULL DEFAULT '',
  adicionales TEXT,
  KEY (usuario_id)
);

CREATE TABLE devengamiento_proceso (
  id INT AUTO_INCREMENT PRIMARY KEY,
  devengamiento_id INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (devengamiento_id),
  KEY (proceso_id)
);

CREATE TABLE comision_devengada (
  id INT AUTO_INCREMENT PRIMARY KEY,
  fecha DATETIME NOT NULL DEFAULT '1900-01-01',
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  comision_id INT NOT NULL DEFAULT 0,
  rubro_id INT NOT NULL DEFAULT 0,
  usuario_id INT NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  total_calculo DECIMAL(18,2) NOT NULL DEFAULT 0,
  devengado_proceso_id INT NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (comision_id),
  KEY (rubro_id),
  KEY (usuario_id),
  KEY (proceso_id),
  KEY (devengado_proceso_id)
);

CREATE TABLE tarjeta_cupon_gasto (
  id INT AUTO_INCREMENT PRIMARY KEY,
  pago_tarjeta_id INT NOT NULL DEFAULT 0,
  tarjeta_percepcion_id INT NOT NULL DEFAULT 0,
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT,
  KEY (pago_tarjeta_id),
  KEY (tarjeta_percepcion_id)
);

CREATE TABLE tarjeta_percepcion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descripcion VARCHAR(250) NOT NULL DEFAULT '',
  adicionales TEXT
);
