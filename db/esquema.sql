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
  entidad_id INT NOT NULL DEFAULT 0,
  nro INT NOT NULL DEFAULT 0,
  sucursal_grupo_id INT NOT NULL DEFAULT 0,
  conciliado TINYINT(1) NOT NULL DEFAULT 0,
  baja DATETIME NOT NULL DEFAULT '1900-01-01',
  adicionales TEXT
);

CREATE TABLE usuario (
  id INT AUTO_INCREMENT PRIMARY KEY,
  usuario VARCHAR(50) NOT NULL DEFAULT '',
  apellido VARCHAR(100) NOT NULL DEFAULT '',
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  superusuario TINYINT(1) NOT NULL DEFAULT 0,
  baja DATETIME NOT NULL DEFAULT '1900-01-01',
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

CREATE TABLE caja (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nro INT NOT NULL DEFAULT 0,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  sucursal_id INT NOT NULL DEFAULT 0,
  baja DATETIME NOT NULL DEFAULT '1900-01-01',
  adicionales TEXT
);

CREATE TABLE caja_pto_vta (
  id INT AUTO_INCREMENT PRIMARY KEY,
  caja_id INT NOT NULL DEFAULT 0,
  pto_vta_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE usuario_caja (
  id INT AUTO_INCREMENT PRIMARY KEY,
  usuario_id INT NOT NULL DEFAULT 0,
  caja_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE pto_vta (
  id INT AUTO_INCREMENT PRIMARY KEY,
  sucursal_id INT NOT NULL DEFAULT 0,
  nro INT NOT NULL DEFAULT 0,
  descripcion VARCHAR(100) NOT NULL DEFAULT '',
  orden INT NOT NULL DEFAULT 0,
  fiscal TINYINT(1) NOT NULL DEFAULT 0,
  baja DATETIME NOT NULL DEFAULT '1900-01-01',
  conciliado TINYINT(1) NOT NULL DEFAULT 0,
  pto_vta_grupo_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE caja_operacion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  caja_id INT NOT NULL DEFAULT 0,
  usuario_id INT NOT NULL DEFAULT 0,
  apertura DATETIME NOT NULL DEFAULT '1900-01-01',
  cierre DATETIME NOT NULL DEFAULT '1900-01-01',
  nro_caja_operacion VARCHAR(30) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE caja_forma_pago (
  id INT AUTO_INCREMENT PRIMARY KEY,
  caja_operacion_id INT NOT NULL DEFAULT 0,
  forma_pago_id INT NOT NULL DEFAULT 0,
  tipo VARCHAR(20) NOT NULL DEFAULT '',
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  transferencia_linea_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE transferencia (
  id INT AUTO_INCREMENT PRIMARY KEY,
  proceso_id INT NOT NULL DEFAULT 0,
  proceso_recibido_id INT NOT NULL DEFAULT 0,
  sucursal_origen INT NOT NULL DEFAULT 0,
  sucursal_destino INT NOT NULL DEFAULT 0,
  caja_destino_id INT NOT NULL DEFAULT 0,
  nro_transferencia VARCHAR(20) NOT NULL DEFAULT '',
  fechahora_origen DATETIME NOT NULL DEFAULT '1900-01-01',
  fechahora_recibido DATETIME NOT NULL DEFAULT '1900-01-01',
  usuario_registro INT NOT NULL DEFAULT 0,
  usuario_recibio INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE transferencia_linea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  transferencia_id INT NOT NULL DEFAULT 0,
  cuenta_id INT NOT NULL DEFAULT 0,
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  conciliado TINYINT(1) NOT NULL DEFAULT 0,
  cheque_id INT NOT NULL DEFAULT 0,
  pago_tarjeta_id INT NOT NULL DEFAULT 0,
  pago_vale_id INT NOT NULL DEFAULT 0,
  pago_cuenta_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE fiscal (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  numero VARCHAR(30) NOT NULL DEFAULT '',
  pto_vta_id INT NOT NULL DEFAULT 0,
  baja TINYINT(1) NOT NULL DEFAULT 0,
  marca VARCHAR(50) NOT NULL DEFAULT '',
  modelo INT NOT NULL DEFAULT 0,
  baudios INT NOT NULL DEFAULT 0,
  puerto INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE fiscal_lote (
  id INT AUTO_INCREMENT PRIMARY KEY,
  fiscal_id INT NOT NULL DEFAULT 0,
  nro_lote INT NOT NULL DEFAULT 0,
  fecha_apertura DATETIME NOT NULL DEFAULT '1900-01-01',
  fecha_cierre DATETIME NOT NULL DEFAULT '1900-01-01',
  usuario_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE fiscal_lote_linea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  fiscal_lote_id INT NOT NULL DEFAULT 0,
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  comprobante VARCHAR(30) NOT NULL DEFAULT '',
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE modelo_imp_fiscal (
  id INT AUTO_INCREMENT PRIMARY KEY,
  marca VARCHAR(50) NOT NULL DEFAULT '',
  modelo VARCHAR(50) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE prestamo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  tipo VARCHAR(20) NOT NULL DEFAULT '',
  entidad_id INT NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  nro_prestamo VARCHAR(30) NOT NULL DEFAULT '',
  fecha DATETIME NOT NULL DEFAULT '1900-01-01',
  vencimiento DATETIME NOT NULL DEFAULT '1900-01-01',
  cuotas INT NOT NULL DEFAULT 0,
  interes DECIMAL(18,6) NOT NULL DEFAULT 0,
  proceso_id INT NOT NULL DEFAULT 0,
  proceso_recibido_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE prestamo_linea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  prestamo_id INT NOT NULL DEFAULT 0,
  forma_pago_id INT NOT NULL DEFAULT 0,
  importe DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT
);

-- issue 3: maintenance screens (income types, materials, taxes, withholdings, note types, products).
CREATE TABLE ingreso_tipo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descripcion VARCHAR(150) NOT NULL DEFAULT '',
  pertenece VARCHAR(50) NOT NULL DEFAULT '',
  cuenta_id INT NOT NULL DEFAULT 0,
  centro_costo_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE moneda (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(50) NOT NULL DEFAULT '',
  simbolo VARCHAR(10) NOT NULL DEFAULT '',
  cotizacion DECIMAL(18,6) NOT NULL DEFAULT 0,
  orden INT NOT NULL DEFAULT 0,
  moneda_base_id INT NOT NULL DEFAULT 0,
  moneda_depende_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE material (
  id INT AUTO_INCREMENT PRIMARY KEY,
  material VARCHAR(150) NOT NULL DEFAULT '',
  tipo VARCHAR(50) NOT NULL DEFAULT '',
  moneda_id INT NOT NULL DEFAULT 0,
  codifica TINYINT(1) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE material_utilidad (
  id INT AUTO_INCREMENT PRIMARY KEY,
  material_id INT NOT NULL DEFAULT 0,
  cantidad_hasta DECIMAL(18,2) NOT NULL DEFAULT 0,
  utilidad DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT
);

-- valor and the retencion percentages are entered with 2 decimals.
CREATE TABLE impuesto (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  tipo VARCHAR(20) NOT NULL DEFAULT '',
  grupo VARCHAR(50) NOT NULL DEFAULT '',
  base_calculo VARCHAR(50) NOT NULL DEFAULT '',
  valor DECIMAL(18,2) NOT NULL DEFAULT 0,
  orden INT NOT NULL DEFAULT 0,
  cuenta_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE retencion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  tipo VARCHAR(20) NOT NULL DEFAULT '',
  tributo VARCHAR(50) NOT NULL DEFAULT '',
  porc_inscripto DECIMAL(18,2) NOT NULL DEFAULT 0,
  porc_noinscripto DECIMAL(18,2) NOT NULL DEFAULT 0,
  monto_noretencion DECIMAL(18,2) NOT NULL DEFAULT 0,
  minimo_inscripto DECIMAL(18,2) NOT NULL DEFAULT 0,
  minimo_noinscripto DECIMAL(18,2) NOT NULL DEFAULT 0,
  empresa_id INT NOT NULL DEFAULT 0,
  cuenta_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE cred_deb_tipo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descripcion VARCHAR(150) NOT NULL DEFAULT '',
  aplicable VARCHAR(50) NOT NULL DEFAULT '',
  tipo_nota VARCHAR(20) NOT NULL DEFAULT '',
  cuenta_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE producto (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descripcion VARCHAR(150) NOT NULL DEFAULT '',
  codigo VARCHAR(50) NOT NULL DEFAULT '',
  codigo_proveedor VARCHAR(50) NOT NULL DEFAULT '',
  rubro_id INT NOT NULL DEFAULT 0,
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

CREATE TABLE entidad (
  id INT AUTO_INCREMENT PRIMARY KEY,
  apellido VARCHAR(150) NOT NULL DEFAULT '',
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  nro_documento BIGINT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE cliente (
  id INT AUTO_INCREMENT PRIMARY KEY,
  cupo DECIMAL(18,2) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE cliente_cat (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE cliente_cliente_cat (
  id INT AUTO_INCREMENT PRIMARY KEY,
  cliente_id INT NOT NULL DEFAULT 0,
  cliente_cat_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE proveedor (
  id INT AUTO_INCREMENT PRIMARY KEY,
  entidad_id INT NOT NULL DEFAULT 0,
  razon_social VARCHAR(150) NOT NULL DEFAULT '',
  condimpgan VARCHAR(10) NOT NULL DEFAULT '',
  baja DATETIME NOT NULL DEFAULT '1900-01-01',
  adicionales TEXT
);

CREATE TABLE rol (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE usuario_rol (
  id INT AUTO_INCREMENT PRIMARY KEY,
  usuario_id INT NOT NULL DEFAULT 0,
  rol_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE comision (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  tipo VARCHAR(50) NOT NULL DEFAULT '',
  tipo_valor VARCHAR(20) NOT NULL DEFAULT '',
  valor DECIMAL(18,6) NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE usuario_comision (
  id INT AUTO_INCREMENT PRIMARY KEY,
  usuario_id INT NOT NULL DEFAULT 0,
  comision_id INT NOT NULL DEFAULT 0,
  baja DATETIME NOT NULL DEFAULT '1900-01-01',
  adicionales TEXT
);

CREATE TABLE usuario_sucursal (
  id INT AUTO_INCREMENT PRIMARY KEY,
  usuario_id INT NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE sucursal_grupo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE moneda_historico (
  id INT AUTO_INCREMENT PRIMARY KEY,
  moneda_id INT NOT NULL DEFAULT 0,
  cotizacion DECIMAL(18,6) NOT NULL DEFAULT 0,
  usuario_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE motivo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  motivo_id INT NOT NULL DEFAULT 0,
  pertenece VARCHAR(50) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE marca (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE foto (
  id INT AUTO_INCREMENT PRIMARY KEY,
  recibo_id INT NOT NULL DEFAULT 0,
  foto LONGBLOB,
  adicionales TEXT
);

CREATE TABLE comunicacion_cat (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  pertenece VARCHAR(50) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE comunicacion_estado (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(50) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE comunicacion (
  id INT AUTO_INCREMENT PRIMARY KEY,
  comunicacion_cat_id INT NOT NULL DEFAULT 0,
  comunicacion_estado_id INT NOT NULL DEFAULT 0,
  entidad_id INT NOT NULL DEFAULT 0,
  fecha_hora DATETIME NOT NULL DEFAULT '1900-01-01',
  adicionales TEXT
);

CREATE TABLE comunicacion_linea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  comunicacion_id INT NOT NULL DEFAULT 0,
  entidad_id INT NOT NULL DEFAULT 0,
  usuario_id INT NOT NULL DEFAULT 0,
  motivo_id INT NOT NULL DEFAULT 0,
  sucursal_id INT NOT NULL DEFAULT 0,
  fechahora DATETIME NOT NULL DEFAULT '1900-01-01',
  observaciones TEXT,
  valoracion VARCHAR(50) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE tarea_categoria (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  pertenece VARCHAR(50) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE tarea (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descripcion VARCHAR(255) NOT NULL DEFAULT '',
  observaciones TEXT,
  entidad_id INT NOT NULL DEFAULT 0,
  estado VARCHAR(50) NOT NULL DEFAULT '',
  fecha_hora DATETIME NOT NULL DEFAULT '1900-01-01',
  fecha_hora_tarea DATETIME NOT NULL DEFAULT '1900-01-01',
  prioridad INT NOT NULL DEFAULT 0,
  tarea_categoria_id INT NOT NULL DEFAULT 0,
  usuario_id_registro INT NOT NULL DEFAULT 0,
  usuario_id_responsable INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE contrato (
  id INT AUTO_INCREMENT PRIMARY KEY,
  adicionales TEXT
);

CREATE TABLE servicio (
  id INT AUTO_INCREMENT PRIMARY KEY,
  tipo VARCHAR(50) NOT NULL DEFAULT '',
  descripcion VARCHAR(150) NOT NULL DEFAULT '',
  aplicable VARCHAR(50) NOT NULL DEFAULT '',
  detalle VARCHAR(255) NOT NULL DEFAULT '',
  cuenta_id INT NOT NULL DEFAULT 0,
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
  dias_cobro INT NOT NULL DEFAULT 0,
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
  tarjeta_plastico_id INT NOT NULL DEFAULT 0,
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

CREATE TABLE telefono (
  id INT AUTO_INCREMENT PRIMARY KEY,
  entidad_id INT NOT NULL DEFAULT 0,
  numero VARCHAR(50) NOT NULL DEFAULT '',
  adicionales TEXT,
  KEY (entidad_id)
);

CREATE TABLE deposito (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  sucursal_id INT NOT NULL DEFAULT 0,
  sector_tipo VARCHAR(50) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE caracteristica (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  tipo VARCHAR(100) NOT NULL DEFAULT '',
  activo TINYINT(1) NOT NULL DEFAULT 1,
  adicionales TEXT
);

CREATE TABLE formulario (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre_form VARCHAR(100) NOT NULL DEFAULT '',
  adicionales TEXT
);

-- issue 11 (collections): loan types, business units, mail templates (voucher marks: caracteristica above).
CREATE TABLE ayuda_economica_tipo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  cuenta_capital_id INT NOT NULL DEFAULT 0,
  cuenta_interes_id INT NOT NULL DEFAULT 0,
  cuenta_iva_id INT NOT NULL DEFAULT 0,
  cuenta_punitorio_id INT NOT NULL DEFAULT 0,
  cuenta_iva_punitorio_id INT NOT NULL DEFAULT 0,
  cuenta_gasto_cuota_fijo_id INT NOT NULL DEFAULT 0,
  cuenta_gasto_cuota_porc_id INT NOT NULL DEFAULT 0,
  cuenta_iva_gastos_cuota_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE unidad_negocio (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  cuenta_id INT NOT NULL DEFAULT 0,
  adicionales TEXT
);

CREATE TABLE salutacion_categoria (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  adicionales TEXT
);

CREATE TABLE salutacion_plantilla (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  salutacion_categoria_id INT NOT NULL DEFAULT 0,
  asunto VARCHAR(250) NOT NULL DEFAULT '',
  cuerpo TEXT,
  baja DATETIME NOT NULL DEFAULT '1900-01-01',
  adicionales TEXT,
  KEY (salutacion_categoria_id)
);
