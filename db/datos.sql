-- The base rows the jobs need: the start's company, branch and user, the plan de cuentas.
SET NAMES utf8mb4;

INSERT INTO empresa (id, cuit, razonsocial) VALUES (1, '30-71234567-8', 'EMPRESA DE PRUEBA S.A.');
INSERT INTO sucursal (id, nombre, empresa_id) VALUES (1, 'CASA CENTRAL', 1), (2, 'SUCURSAL NORTE', 1);
INSERT INTO usuario (id, nombre, superusuario) VALUES (1, 'ADMINISTRADOR', 1);

INSERT INTO cuenta (id, descripcion) VALUES
  (11101, 'CAJA'),
  (11102, 'BANCOS CUENTA CORRIENTE'),
  (52101, 'GASTOS BANCARIOS'),
  (52102, 'COMISIONES BANCARIAS'),
  (52201, 'GASTOS GENERALES'),
  (52202, 'PAPELERIA Y UTILES');

INSERT INTO centro_costo (entidad_id, nombre) VALUES (101, 'ADMINISTRACION'), (102, 'VENTAS');

INSERT INTO modelo_imp_fiscal (marca, modelo) VALUES ('EPSON', 'TM-U220AF'), ('EPSON_TICKET', 'TM-T900FA'), ('HASAR', 'SMH/P-441F');

-- issue 3: currencies (pesos is id 1), tax accounts, and a few rows for the maintenance screens.
INSERT INTO moneda (id, nombre, simbolo, cotizacion, orden, moneda_base_id, moneda_depende_id) VALUES
  (1, 'PESOS', '$', 1, 1, 0, 0),
  (2, 'DOLAR', 'U$S', 1000, 2, 0, 0),
  (3, 'DOLAR BILLETE CHICO', 'U$S', 1000, 3, 2, 2),
  (4, 'EURO', '€', 1100, 4, 0, 0);
INSERT IGNORE INTO cuenta (id, descripcion) VALUES (11301, 'IVA CREDITO FISCAL'), (21301, 'IVA DEBITO FISCAL'), (41101, 'INTERESES GANADOS'), (21401, 'RETENCIONES A DEPOSITAR');
INSERT INTO ingreso_tipo (descripcion, pertenece, cuenta_id, centro_costo_id) VALUES ('INTERESES PLAZO FIJO', 'INGRESOS BANCARIOS', 41101, 0);
INSERT INTO impuesto (nombre, tipo, grupo, base_calculo, valor, orden, cuenta_id) VALUES
  ('IVA 21', 'CREDITO', 'IVA', 'NETO', 21, 1, 11301),
  ('IVA 10.5', 'CREDITO', 'IVA', 'NETO', 10.5, 2, 11301),
  ('IVA 21', 'DEBITO', 'IVA', 'NETO', 21, 1, 21301);
INSERT INTO retencion (nombre, tipo, tributo, porc_inscripto, porc_noinscripto, monto_noretencion, minimo_inscripto, minimo_noinscripto, empresa_id, cuenta_id) VALUES
  ('GANANCIAS BIENES', 'EFECTUADA', 'GANANCIAS', 2, 10, 224000, 240, 240, 1, 21401);
INSERT INTO cred_deb_tipo (descripcion, aplicable, tipo_nota, cuenta_id) VALUES ('BONIFICACION', 'CLIENTE', 'CREDITO', 52201);
INSERT INTO material (material, tipo, moneda_id, codifica) VALUES ('ACEITE 10W40', 'INSUMO', 1, 0);
INSERT INTO producto (descripcion, codigo, codigo_proveedor, rubro_id) VALUES
  ('FILTRO DE ACEITE', 'FA-100', 'PRV-55', 3),
  ('FILTRO DE AIRE', 'FR-200', 'PRV-56', 3),
  ('LAMPARA H4', 'LH-4', 'PRV-90', 7);

-- The entidades of the start's user (same id) and of the branches; users allowed per branch.
INSERT INTO entidad (id, apellido, nombre) VALUES (1, 'ADMINISTRADOR', ''), (201, 'CASA CENTRAL', ''), (202, 'SUCURSAL NORTE', '');
UPDATE sucursal SET entidad_id = 201, nro = 1 WHERE id = 1;
UPDATE sucursal SET entidad_id = 202, nro = 2 WHERE id = 2;
UPDATE usuario SET usuario = 'admin', apellido = 'ADMINISTRADOR', nombre = '' WHERE id = 1;
INSERT INTO usuario_sucursal (usuario_id, sucursal_id) VALUES (1, 1), (1, 2);
INSERT INTO comunicacion_estado (id, nombre) VALUES (1, 'INICIADA'), (2, 'FINALIZADA');
-- The start's user collects for the rendición de cobranzas (rol PERMISOS is a text of rights).
INSERT INTO rol (id, nombre, adicionales) VALUES (1, 'ADMINISTRADOR', '{"PERMISOS":"COBRADOR RENDICION"}');
INSERT INTO usuario_rol (usuario_id, rol_id) VALUES (1, 1);

-- pagos: the cash payment method (pesos), usable in both branches for clients and suppliers.
INSERT INTO forma_pago (id, nombre, tipo, orden, aplicable, operacion_conciliada, moneda_id, cuenta_id) VALUES
  (1, 'EFECTIVO', 'EFECTIVO', 1, 'CLIENTE,PROVEEDOR', 'AMBOS', 1, 11101);
INSERT INTO forma_pago_sucursal (forma_pago_id, sucursal_id) VALUES (1, 1), (1, 2);

INSERT INTO movimiento_estado (nombre, efecto) VALUES
  ('INGRESO', 'INGRESO'),
  ('EGRESO', 'EGRESO'),
  ('TRASLADO', 'NEUTRO'),
  ('CHEQUE ANULADO', 'EGRESO'),
  ('EN CARTERA - RECHAZADO BANCO', 'INGRESO');

-- The rights the start's user holds (usuario_autorizado.EstaAutorizado).
INSERT INTO usuario_autorizado (usuario_id, permiso) VALUES
  (1, 'REPORTE ASIENTO CONTABLE'),
  (1, 'ELIMINAR OPERACION BANCARIA'),
  (1, 'OPERACION BANCARIA AL DESCUBIERTO'),
  (1, 'OPERACION BANCARIA AL DESCUBIERTO EXCEDENTE'),
  (1, 'DESCONCILIAR MOVIMIENTO BANCARIO'),
  (1, 'MODIFICAR CONCEPTO GASTO BANCARIO'),
  (1, 'MODIFICAR CENTRO COSTO GASTO BANCARIO'),
  (1, 'MODIFICAR IMPORTE GASTO BANCARIO'),
  (1, 'MODIFICAR COTIZACION GASTO BANCARIO'),
  (1, 'ELIMINAR GASTO BANCARIO'),
  (1, 'VENCIMIENTO CTA CTE SUPERIOR AL TOPE'),
  (1, 'MODIFICAR COBRADOR RECIBO');

-- issue 5 (bank operations): cash in pesos and dollars, third-party cheques, the opening account.
UPDATE cuenta SET moneda_id = 1 WHERE id = 11101;
INSERT INTO cuenta (id, descripcion, moneda_id) VALUES
  (11103, 'CAJA DOLARES', 2),
  (11104, 'VALORES A DEPOSITAR', 1),
  (31101, 'INICIO SISTEMA', 1);
INSERT INTO forma_pago (id, nombre, tipo, orden, aplicable, operacion_conciliada, moneda_id, cuenta_id) VALUES
  (2, 'DOLARES', 'EFECTIVO', 2, 'CLIENTE,PROVEEDOR', 'AMBOS', 2, 11103),
  (3, 'CHEQUE DE TERCERO', 'CHEQUE TERCERO', 3, 'CLIENTE,PROVEEDOR', 'AMBOS', 1, 11104);
INSERT INTO forma_pago_sucursal (forma_pago_id, sucursal_id) VALUES (2, 1), (2, 2), (3, 1), (3, 2);
INSERT INTO usuario_autorizado (usuario_id, permiso) VALUES (1, 'VER SALDOS BANCOS');
-- Currency purchases of cross-currency operations (ClsProcesosContables.PersistirComprarMoneda).
INSERT IGNORE INTO cuenta (id, descripcion, moneda_id) VALUES (11105, 'MONEDA EXTRANJERA', 1), (51400002, 'DIFERENCIA DE CAMBIO', 1);
-- issue 4 (banks): bank expense types, and the bank accounts' accounting accounts in pesos and dollars.
UPDATE cuenta SET moneda_id = 1 WHERE id = 11102;
INSERT IGNORE INTO cuenta (id, descripcion, moneda_id) VALUES (11120, 'BANCOS CUENTA EN DOLARES', 2);
INSERT INTO gasto_tipo (descripcion, pertenece, cuenta_id, centro_costo_id) VALUES
  ('COMISIONES POR SERVICIOS', 'GASTOS BANCARIOS', 52102, 0),
  ('GASTOS DE CHEQUERA', 'GASTOS BANCARIOS', 52101, 101);

-- issue 10 (suppliers): the payables accounts (children of 21100000, parameter MADRE CUENTAS A PAGAR)
-- in pesos and dollars, advances to suppliers, the supplier-only payment methods (advance, own e-cheq),
-- and a supplier with an expense posted and unpaid (FrmOrdenPagoLiquidacion 310 from the start).
INSERT IGNORE INTO cuenta (id, descripcion, madre_id, imputable, moneda_id) VALUES
  (21100000, 'CUENTAS A PAGAR', 0, 'N', 1),
  (21101, 'PROVEEDORES', 21100000, 'S', 1),
  (21102, 'PROVEEDORES EN DOLARES', 21100000, 'S', 2),
  (11501, 'ANTICIPOS A PROVEEDORES', 0, 'S', 1);
INSERT INTO forma_pago (id, nombre, tipo, orden, aplicable, operacion_conciliada, moneda_id, cuenta_id) VALUES
  (101, 'ANTICIPO A PROVEEDOR', 'ANTICIPO', 101, 'PROVEEDOR', 'AMBOS', 1, 11501),
  (102, 'E-CHEQ PROPIO', 'E-CHEQ CHEQUE PROPIO', 102, 'PROVEEDOR', 'AMBOS', 1, 11102);
INSERT INTO forma_pago_sucursal (forma_pago_id, sucursal_id) VALUES (101, 1), (101, 2), (102, 1), (102, 2);
INSERT INTO entidad (id, apellido, nombre, nro_documento) VALUES (310, 'FERRETERIA INDUSTRIAL S.A.', '', 30712222333);
INSERT INTO proveedor (id, entidad_id, razon_social, condimpgan) VALUES (310, 310, 'FERRETERIA INDUSTRIAL S.A.', 'SI');
INSERT INTO proceso (id, comprobante, observacion, fecha_operacion, fechahora, sucursal_id, usuario_id) VALUES
  (310, 'G A 0003-00004410', 'HERRAMIENTAS', '2026-01-12', '2026-01-12', 1, 1);
INSERT INTO gasto (id, proveedor_id, proceso_id, tipo, comprobante, descripcion, fecha, vencimiento, conciliado) VALUES
  (310, 310, 310, 'A', '0003-00004410', 'HERRAMIENTAS', '2026-01-12', '2026-02-12', 1);
INSERT INTO gasto_linea (gasto_id, gasto_tipo_id, sucursal_id, moneda_id, descripcion, cantidad, importe, vto) VALUES
  (310, 0, 1, 1, 'JUEGO DE LLAVES', 2, 5000, '2026-02-12');
INSERT INTO libro_diario (cuenta_id, entidad_id, debe, haber, proceso_id, vencimiento, conciliado, sucursal_id, moneda_id, comprobante) VALUES
  (52201, 310, 10000, 0, 310, '2026-01-12', 1, 1, 1, '0003-00004410'),
  (11301, 310, 2100, 0, 310, '2026-01-12', 1, 1, 1, '0003-00004410'),
  (21101, 310, 0, 12100, 310, '2026-02-12', 1, 1, 1, '0003-00004410');

-- issue 9 (payments): one method of each kind a payment takes, the default financing plans, a card
-- with its plans on a posnet of the branch (with an open lot), a company bank account, a withholding
-- suffered, and a client with credit and a receipt to pay (FrmPagos 1 from the start).
INSERT IGNORE INTO cuenta (id, descripcion) VALUES (11201, 'DEUDORES POR VENTAS'), (11401, 'RETENCIONES SUFRIDAS'), (21201, 'ANTICIPOS DE CLIENTES'), (41201, 'VENTAS');
INSERT INTO forma_pago (id, nombre, tipo, orden, aplicable, operacion_conciliada, moneda_id, cuenta_id) VALUES
  (21, 'CHEQUE TERCERO', 'CHEQUE TERCERO', 2, 'CLIENTE', 'AMBOS', 1, 11101),
  (22, 'TARJETA', 'TARJETA', 3, 'CLIENTE', 'AMBOS', 1, 11101),
  (23, 'CTA CTE', 'CTA CTE', 4, 'CLIENTE', 'AMBOS', 1, 11201),
  (24, 'TRANSFERENCIA', 'TRANSFERENCIA', 5, 'CLIENTE,PROVEEDOR', 'AMBOS', 1, 11102),
  (25, 'ANTICIPO', 'ANTICIPO', 6, 'CLIENTE', 'AMBOS', 1, 21201),
  (26, 'RETENCION', 'RETENCION', 7, 'CLIENTE', 'AMBOS', 1, 11401);
-- The documents each method may pay (FrmPago/FrmPagos filter by ComprobanteFormaPago).
UPDATE forma_pago SET adicionales = '{"comprobante":"FACTURA,NOTA DE DEBITO,COBRANZA,PREFACTURA"}' WHERE id BETWEEN 21 AND 26 OR (id = 1 AND adicionales IS NULL);
INSERT INTO forma_pago_sucursal (forma_pago_id, sucursal_id) VALUES (21, 1), (22, 1), (23, 1), (24, 1), (25, 1), (26, 1), (21, 2), (22, 2), (23, 2), (24, 2), (25, 2), (26, 2);
INSERT INTO planes_financiacion (empresa_id, forma_pago_id, cuota, interes, dias_vencimiento) VALUES (1, 0, 1, 0, 30), (1, 0, 3, 10, 30), (1, 0, 6, 20, 30);
INSERT INTO tarjeta (id, nombre, tipo, activo) VALUES (1, 'VISA', 'CREDITO', 1);
INSERT INTO tarjeta_cobro (tarjeta_id, cuota, recargo, activo, dias_cobro) VALUES (1, 1, 0, 1, 18), (1, 3, 10, 1, 18);
INSERT INTO tarjeta_comercio (id, tarjeta_id, nro_comercio) VALUES (1, 1, '0012345');
INSERT INTO posnet (id, descripcion, sucursal_id) VALUES (1, 'POSNET CAJA 1', 1);
INSERT INTO tarjeta_comercio_posnet (tarjeta_comercio_id, posnet_id) VALUES (1, 1);
INSERT INTO lote (nro_lote, posnet_id, usuario_id) VALUES (1, 1, 1);
INSERT INTO banco (id, nombre, orden, nro_banco) VALUES (1, 'BANCO DE LA NACION ARGENTINA', 1, 11);
INSERT INTO banco_sucursal (id, banco_id, numero, nombre) VALUES (1, 1, '001', 'CENTRO');
INSERT INTO banco_sucursal_cuenta (banco_sucursal_id, numero, tipo, empresa_id, cuenta_id, moneda_id) VALUES (1, '0010-123456/7', 'CUENTA CORRIENTE', 1, 11102, 1);
INSERT INTO retencion (nombre, tipo, tributo, empresa_id, cuenta_id) VALUES ('INGRESOS BRUTOS SUFRIDA', 'SUFRIDA', 'INGRESOS BRUTOS', 1, 11401);
INSERT INTO entidad (id, apellido, nombre, nro_documento) VALUES (301, 'GOMEZ', 'ANA', 20111222);
INSERT INTO cliente (id, cupo) VALUES (301, 50000);
INSERT INTO recibo (id, nro_recibo, fechahora, cliente_id, sucursal_id, usuario_id, tipo) VALUES (1, '0001-00000001', '2026-01-05', 301, 1, 1, 'X');
INSERT INTO recibo_linea (recibo_id, comprobante, cuenta_id, moneda_id, importe, descripcion) VALUES (1, 'FACTURA 0001-00000001', 11201, 1, 12000, 'CUOTA 1');
-- A supplier's expense to split into instalments (FrmPagoDetalle 301 from the start).
INSERT INTO entidad (id, apellido, nombre) VALUES (302, 'DISTRIBUIDORA DEL SUR S.R.L.', '');
INSERT INTO proveedor (id, entidad_id, razon_social, condimpgan) VALUES (302, 302, 'DISTRIBUIDORA DEL SUR S.R.L.', 'RI');
INSERT INTO gasto (id, proveedor_id, tipo, comprobante, descripcion, fecha, vencimiento) VALUES (301, 302, 'A', '0004-00001520', 'INSUMOS DE OFICINA', '2026-01-10', '2026-02-10');
INSERT INTO gasto_linea (gasto_id, sucursal_id, moneda_id, descripcion, cantidad, importe) VALUES (301, 1, 1, 'RESMAS A4', 40, 150);
