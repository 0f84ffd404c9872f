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

-- issue 4 (banks): bank expense types, and the bank accounts' accounting accounts in pesos and dollars.
UPDATE cuenta SET moneda_id = 1 WHERE id = 11102;
INSERT IGNORE INTO cuenta (id, descripcion, moneda_id) VALUES (11120, 'BANCOS CUENTA EN DOLARES', 2);
INSERT INTO gasto_tipo (descripcion, pertenece, cuenta_id, centro_costo_id) VALUES
  ('COMISIONES POR SERVICIOS', 'GASTOS BANCARIOS', 52102, 0),
  ('GASTOS DE CHEQUERA', 'GASTOS BANCARIOS', 52101, 101);

-- issue 5 (bank operations): cash in pesos and dollars, third-party cheques, the opening account.
UPDATE cuenta SET moneda_id = 1 WHERE id = 11101;
INSERT INTO cuenta (id, descripcion, moneda_id) VALUES
  (11103, 'CAJA DOLARES', 2),
  (11104, 'VALORES A DEPOSITAR', 1),
  (31101, 'INICIO SISTEMA', 1);
INSERT INTO forma_pago (id, nombre, tipo, orden, aplicable, operacion_conciliada, moneda_id, cuenta_id) VALUES
  (2, 'DOLARES', 'EFECTIVO', 2, 'CLIENTE,PROVEEDOR', 'AMBOS', 2, 11103),
  (3, 'CHEQUE TERCERO', 'CHEQUE TERCERO', 3, 'CLIENTE,PROVEEDOR', 'AMBOS', 1, 11104);
INSERT INTO forma_pago_sucursal (forma_pago_id, sucursal_id) VALUES (2, 1), (2, 2), (3, 1), (3, 2);
INSERT INTO usuario_autorizado (usuario_id, permiso) VALUES (1, 'VER SALDOS BANCOS');
-- Currency purchases of cross-currency operations (ClsProcesosContables.PersistirComprarMoneda).
INSERT IGNORE INTO cuenta (id, descripcion, moneda_id) VALUES (11105, 'MONEDA EXTRANJERA', 1), (51400002, 'DIFERENCIA DE CAMBIO', 1);

-- issue 7 (cash registers): a register with its points of sale (one fiscal, with its printer), a
-- cashier, the accounts and rows the closing differences are booked with, and its configuration.
UPDATE moneda SET adicionales = '{"denominaciones":[10000,2000,1000,500,200,100,50,20,10]}' WHERE id = 1;
UPDATE moneda SET adicionales = '{"denominaciones":[100,50,20,10,5,2,1]}' WHERE id = 2;
INSERT INTO pto_vta (id, sucursal_id, nro, descripcion, orden, fiscal, conciliado) VALUES
  (701, 1, 1, 'MOSTRADOR', 1, 0, 0),
  (702, 1, 2, 'MOSTRADOR FISCAL', 2, 1, 1),
  (703, 2, 1, 'MOSTRADOR NORTE', 1, 0, 0);
INSERT INTO fiscal (id, nombre, numero, pto_vta_id, marca, modelo, baudios, puerto) VALUES (701, 'FISCAL MOSTRADOR', '1001', 702, 'EPSON', 1, 9600, 1);
INSERT INTO entidad (id, apellido, nombre) VALUES (702, 'CAJERO', 'JUAN'), (711, 'FALTANTES DE CAJA', ''), (712, 'CONSUMIDOR FINAL', '');
INSERT INTO usuario (id, usuario, apellido, nombre) VALUES (702, 'cajero', 'CAJERO', 'JUAN');
INSERT INTO usuario_sucursal (usuario_id, sucursal_id) VALUES (702, 1);
INSERT INTO caja (id, nro, nombre, sucursal_id) VALUES (701, 1, 'CAJA PRINCIPAL', 1), (703, 1, 'CAJA NORTE', 2);
INSERT INTO usuario_caja (usuario_id, caja_id) VALUES (1, 701), (702, 701), (1, 703);
INSERT INTO caja_pto_vta (caja_id, pto_vta_id) VALUES (701, 701), (701, 702), (703, 703);
INSERT INTO cuenta (id, descripcion, madre_id, imputable, moneda_id) VALUES
  (21100000, 'PROVEEDORES', 0, 'N', 1),
  (21101, 'PROVEEDORES EN PESOS', 21100000, 'S', 1),
  (21102, 'PROVEEDORES EN DOLARES', 21100000, 'S', 2),
  (11201, 'DEUDORES POR VENTAS', 0, 'S', 1),
  (11401, 'ANTICIPOS A PROVEEDORES', 0, 'S', 1),
  (11402, 'ANTICIPOS A PROVEEDORES EN DOLARES', 0, 'S', 2),
  (11501, 'VALORES EN TRANSITO', 0, 'S', 1),
  (41201, 'SOBRANTES DE CAJA', 0, 'S', 1),
  (52203, 'FALTANTES DE CAJA', 0, 'S', 1);
INSERT INTO forma_pago (id, nombre, tipo, orden, aplicable, operacion_conciliada, moneda_id, cuenta_id) VALUES
  (701, 'ANTICIPO PROVEEDOR', 'ANTICIPO', 20, 'PROVEEDOR', 'AMBOS', 1, 11401);
INSERT INTO proveedor (id, entidad_id, razon_social) VALUES (711, 711, 'FALTANTES DE CAJA'), (702, 702, 'CAJERO JUAN'), (701, 1, 'ADMINISTRADOR');
INSERT INTO cliente (id) VALUES (712);
INSERT INTO servicio (id, tipo, descripcion, aplicable, cuenta_id) VALUES (701, 'SERVICIO', 'DIFERENCIA DE CAJA', 'CLIENTE', 41201);
INSERT INTO gasto_tipo (id, descripcion, pertenece, cuenta_id, centro_costo_id) VALUES (701, 'FALTANTE DE CAJA', 'GASTOS GENERALES', 52203, 101);
INSERT INTO parametro (nombre, valor, descripcion) VALUES
  ('USA CONTROL DE CAJA', '0', '1=Las operaciones de efectivo requieren una caja abierta. 0=No se controla la caja.'),
  ('CUENTA PARA TRANSFERENCIAS', '11501', 'Cuenta de los valores transferidos entre cajas y sucursales.');
INSERT INTO formulario_configuracion (nombre_form, json) VALUES ('FrmCierreCaja',
  '{"ver_totales_caja":true,"lstFondoCajaSucursal":[{"sucursal_id":1,"cuenta_id":11101,"valor_fondo":5000}],"DiferenciaFaltante":{"valor_tolerancia":1000,"MenorATolerancia":{"proveedor_id":711,"centro_costos_id":101,"gasto_id":701}},"DiferenciaSobrante":{"cliente_id":712,"servicio_id":701}}');
INSERT INTO usuario_autorizado (usuario_id, permiso) VALUES
  (1, 'CERRAR TURNO OTRO USUARIO'), (1, 'VER TOTALES CAJA'), (1, 'MODIFICAR CIERRE DE CAJA'), (1, 'OPERACION DE OTRA CAJA'),
  (1, 'CERRAR LOTE FISCAL SOLO SISTEMA'), (1, 'CERRAR LOTE FISCAL SOLO IMPRESORA'), (1, 'ELIMINAR TRANSFERENCIA');
-- Documents a register holds: card coupons and agreement vouchers, and their accounts.
INSERT INTO cuenta (id, descripcion, moneda_id) VALUES (11601, 'TARJETAS A COBRAR', 1), (11701, 'VALES DE CONVENIOS A COBRAR', 1);
INSERT INTO forma_pago (id, nombre, tipo, orden, aplicable, operacion_conciliada, moneda_id, cuenta_id) VALUES
  (703, 'TARJETA', 'TARJETA', 22, 'CLIENTE', 'AMBOS', 1, 11601),
  (704, 'VALE CONVENIO', 'VALE', 23, 'CLIENTE', 'AMBOS', 1, 11701);
INSERT INTO tarjeta (id, nombre, tipo, activo, cuenta_id) VALUES (701, 'VISA', 'CREDITO', 1, 11601);
INSERT INTO tarjeta_cobro (id, tarjeta_id, cuota, activo) VALUES (701, 701, 1, 1);
INSERT INTO entidad (id, apellido) VALUES (713, 'MUTUAL DE PRUEBA');
INSERT INTO convenio (id, entidad_id, nombre, cuenta_id) VALUES (701, 713, 'MUTUAL DE PRUEBA', 11701);

-- issue 8 (transfers, loans): own cheques, the client current account (loan receivables), the
-- loan-debt accounts (parent 21100000), the interest accounts and the transfers account. Third-party
-- cheques use issue 5's CHEQUE TERCERO payment method.
UPDATE cuenta SET moneda_id = 1 WHERE id IN (11101, 11102);
INSERT INTO cuenta (id, descripcion, madre_id, moneda_id) VALUES
  (11411, 'DEUDORES POR PRESTAMOS', 11400, 1),
  (11412, 'INTERESES A COBRAR', 0, 1),
  (21201, 'INTERESES A PAGAR', 0, 1),
  (52301, 'INTERESES PERDIDOS', 0, 1);
INSERT INTO forma_pago (id, nombre, tipo, orden, aplicable, operacion_conciliada, moneda_id, cuenta_id) VALUES
  (81, 'CHEQUE PROPIO', 'CHEQUE PROPIO', 81, 'PROVEEDOR', 'AMBOS', 1, 11102),
  (82, 'CTA CTE', 'CTA CTE', 82, 'CLIENTE', 'AMBOS', 1, 11411);
INSERT IGNORE INTO parametro (nombre, valor, descripcion) VALUES
  ('CUENTA INTERESES A PAGAR', '21201', 'Cuenta de los intereses de préstamos solicitados'),
  ('CUENTA INTERESES PERDIDOS', '52301', 'Cuenta del costo de los intereses de préstamos solicitados'),
  ('CUENTA INTERESES A COBRAR', '11412', 'Cuenta de los intereses de préstamos otorgados'),
  ('CUENTA INTERESES GANADOS', '41101', 'Cuenta de la ganancia por intereses de préstamos otorgados');
-- issue 9 (payments): the methods a payment takes besides the ones above (cheque 3, card 703, current
-- account 82), the default financing plans, the card's plans on a posnet of the branch (with an open lot),
-- a company bank account, a withholding suffered, and a client with credit and a receipt to pay
-- (FrmPagos 1 from the start).
INSERT IGNORE INTO cuenta (id, descripcion) VALUES (11201, 'DEUDORES POR VENTAS'), (11421, 'RETENCIONES SUFRIDAS'), (21211, 'ANTICIPOS DE CLIENTES'), (41211, 'VENTAS');
INSERT INTO forma_pago (id, nombre, tipo, orden, aplicable, operacion_conciliada, moneda_id, cuenta_id) VALUES
  (24, 'TRANSFERENCIA', 'TRANSFERENCIA', 5, 'CLIENTE,PROVEEDOR', 'AMBOS', 1, 11102),
  (25, 'CREDITO A FAVOR', 'ANTICIPO', 6, 'CLIENTE', 'AMBOS', 1, 21211),
  (26, 'RETENCION', 'RETENCION', 7, 'CLIENTE', 'AMBOS', 1, 11421);
-- The documents each method may pay (FrmPago/FrmPagos filter by ComprobanteFormaPago).
UPDATE forma_pago SET adicionales = '{"comprobante":"FACTURA,NOTA DE DEBITO,COBRANZA,PREFACTURA"}' WHERE id IN (3, 24, 25, 26, 82, 703) OR (id = 1 AND adicionales IS NULL);
INSERT INTO forma_pago_sucursal (forma_pago_id, sucursal_id) VALUES (703, 1), (82, 1), (24, 1), (25, 1), (26, 1), (703, 2), (82, 2), (24, 2), (25, 2), (26, 2);
INSERT INTO planes_financiacion (empresa_id, forma_pago_id, cuota, interes, dias_vencimiento) VALUES (1, 0, 1, 0, 30), (1, 0, 3, 10, 30), (1, 0, 6, 20, 30);
INSERT INTO tarjeta_cobro (tarjeta_id, cuota, recargo, activo, dias_cobro) VALUES (701, 3, 10, 1, 18);
INSERT INTO tarjeta_comercio (id, tarjeta_id, nro_comercio) VALUES (1, 701, '0012345');
INSERT INTO posnet (id, descripcion, sucursal_id) VALUES (1, 'POSNET CAJA 1', 1);
INSERT INTO tarjeta_comercio_posnet (tarjeta_comercio_id, posnet_id) VALUES (1, 1);
INSERT INTO lote (nro_lote, posnet_id, usuario_id) VALUES (1, 1, 1);
INSERT INTO banco (id, nombre, orden, nro_banco) VALUES (1, 'BANCO DE LA NACION ARGENTINA', 1, 11);
-- A branch's accounts link through its entidad (banco_sucursal_id), as FrmBanco_Sucursal saves one.
INSERT INTO entidad (id, apellido, nombre) VALUES (401, 'CENTRO', '');
INSERT INTO banco_sucursal (id, banco_sucursal_id, banco_id, numero, nombre) VALUES (1, 401, 1, '001', 'CENTRO');
INSERT INTO banco_sucursal_cuenta (banco_sucursal_id, numero, tipo, empresa_id, cuenta_id, moneda_id) VALUES (401, '0010-123456/7', 'CUENTA CORRIENTE', 1, 11102, 1);
INSERT INTO retencion (nombre, tipo, tributo, empresa_id, cuenta_id) VALUES ('INGRESOS BRUTOS SUFRIDA', 'SUFRIDA', 'INGRESOS BRUTOS', 1, 11421);
INSERT INTO entidad (id, apellido, nombre, nro_documento) VALUES (301, 'GOMEZ', 'ANA', 20111222);
INSERT INTO cliente (id, cupo) VALUES (301, 50000);
INSERT INTO recibo (id, nro_recibo, fechahora, cliente_id, sucursal_id, usuario_id, tipo) VALUES (1, '0009-00000001', '2026-01-05', 301, 1, 1, 'X');
INSERT INTO recibo_linea (recibo_id, comprobante, cuenta_id, moneda_id, importe, descripcion) VALUES (1, 'FACTURA 0001-00000001', 11201, 1, 12000, 'CUOTA 1');
-- A supplier's expense to split into instalments (FrmPagoDetalle 301 from the start).
INSERT INTO entidad (id, apellido, nombre) VALUES (302, 'DISTRIBUIDORA DEL SUR S.R.L.', '');
INSERT INTO proveedor (id, entidad_id, razon_social, condimpgan) VALUES (302, 302, 'DISTRIBUIDORA DEL SUR S.R.L.', 'RI');
INSERT INTO gasto (id, proveedor_id, tipo, comprobante, descripcion, fecha, vencimiento) VALUES (301, 302, 'A', '0004-00001520', 'INSUMOS DE OFICINA', '2026-01-10', '2026-02-10');
INSERT INTO gasto_linea (gasto_id, sucursal_id, moneda_id, descripcion, cantidad, importe) VALUES (301, 1, 1, 'RESMAS A4', 40, 150);

-- issue 10 (suppliers): the payables accounts (children of 21100000, parameter MADRE CUENTAS A PAGAR)
-- in pesos and dollars, the supplier-only payment methods (issue 7's advance 701, own e-cheq),
-- and a supplier with an expense posted and unpaid (FrmOrdenPagoLiquidacion 310 from the start).
INSERT IGNORE INTO cuenta (id, descripcion, madre_id, imputable, moneda_id) VALUES
  (21100000, 'CUENTAS A PAGAR', 0, 'N', 1),
  (21101, 'PROVEEDORES', 21100000, 'S', 1),
  (21102, 'PROVEEDORES EN DOLARES', 21100000, 'S', 2);
INSERT INTO forma_pago (id, nombre, tipo, orden, aplicable, operacion_conciliada, moneda_id, cuenta_id) VALUES
  (102, 'E-CHEQ PROPIO', 'E-CHEQ CHEQUE PROPIO', 102, 'PROVEEDOR', 'AMBOS', 1, 11102);
INSERT INTO forma_pago_sucursal (forma_pago_id, sucursal_id) VALUES (701, 1), (701, 2), (102, 1), (102, 2);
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
-- issue 11 (collections): the branch's collection points of sale (official and test receipts),
-- the rights over receipts, a mail template for receipts, and a client with an invoice in two
-- instalments to collect (FrmAdmCobranzas 1101 from the start) and a test invoice (X, not reconciled)
-- that a test receipt collects.
INSERT IGNORE INTO cuenta (id, descripcion) VALUES (11201, 'DEUDORES POR VENTAS'), (41301, 'VENTAS DE SERVICIOS');
INSERT INTO pto_vta (id, sucursal_id, nro, descripcion, orden, conciliado, pto_vta_grupo_id) VALUES
  (1101, 1, 1, 'COBRANZAS', 1, 1, 2), (1102, 1, 2, 'COBRANZAS PRUEBA', 2, 0, 2), (1103, 2, 1, 'COBRANZAS NORTE', 1, 1, 2);
INSERT INTO movimiento_estado (nombre, efecto) VALUES ('CHEQUE COMPROBANTE ANULADO', 'NEUTRO');
INSERT INTO parametro (nombre, valor, descripcion) VALUES ('CUENTA BONIFICACION POR QUITA DE INTERES', '41400001', 'Cuenta de las quitas de intereses en los recibos'),
  ('CUENTA GASTOS POR PRESTAMOS', '0', 'CUENTA GASTOS POR PRESTAMOS');
INSERT INTO usuario_autorizado (usuario_id, permiso) VALUES
  (1, 'ANULAR_RECIBO'), (1, 'MODIFICAR NRO RECIBO'), (1, 'MODIFICAR FECHA RECIBO'), (1, 'ELIMINAR RECIBO'),
  (1, 'CONCILIAR RECIBO PRUEBA'), (1, 'MODIFICAR FECHA RECIBO RENDICION'), (1, 'AGREGAR RECIBOS MASIVOS RENDICION');
INSERT INTO caracteristica (nombre, tipo) VALUES ('COMPROBANTE ENVIADO', 'RECIBO.COMPROBANTE_ENVIADO');
INSERT INTO salutacion_categoria (id, nombre, adicionales) VALUES (1, 'RECIBOS', '{"TIPO":"RECIBO"}');
INSERT INTO salutacion_plantilla (nombre, salutacion_categoria_id, asunto, cuerpo) VALUES
  ('RECIBO DE COBRANZA', 1, 'Su recibo de pago', 'Estimado/a {CLIENTE}: le enviamos adjunto el recibo de su pago. Muchas gracias.');
INSERT INTO entidad (id, apellido, nombre, nro_documento, adicionales) VALUES (1101, 'PEREZ', 'JUAN', 20333444, '{"EMAIL":"juan.perez@example.com"}');
INSERT INTO cliente (id, cupo) VALUES (1101, 100000);
INSERT INTO proceso (id, comprobante, fechahora, fecha_operacion) VALUES (1101, 'FC A 0001-00000101', '2026-01-02', '2026-01-02');
INSERT INTO factura (id, nro_factura, tipo, tipo_factura, fecha, vencimiento, sucursal_id, entidad_id, usuario_id, conciliado, proceso_id) VALUES
  (1101, '0001-00000101', 'A', 'VENTA', '2026-01-02', '2026-02-02', 1, 1101, 1, 1, 1101);
INSERT INTO libro_diario (cuenta_id, debe, haber, proceso_id, sucursal_id, entidad_id, moneda_id, conciliado, vencimiento, comprobante, cuota, cuotas, fechahora) VALUES
  (11201, 6000, 0, 1101, 1, 1101, 1, 1, '2026-02-02', 'A 0001-00000101', 1, 2, '2026-01-02'),
  (11201, 6000, 0, 1101, 1, 1101, 1, 1, '2027-03-02', 'A 0001-00000101', 2, 2, '2026-01-02'),
  (41301, 0, 12000, 1101, 1, 1101, 1, 1, '2026-01-02', 'A 0001-00000101', 0, 0, '2026-01-02');
INSERT INTO proceso (id, comprobante, fechahora, fecha_operacion) VALUES (1102, 'FC X 0002-00000102', '2026-01-03', '2026-01-03');
INSERT INTO factura (id, nro_factura, tipo, tipo_factura, fecha, vencimiento, sucursal_id, entidad_id, usuario_id, conciliado, proceso_id) VALUES
  (1102, '0002-00000102', 'X', 'VENTA', '2026-01-03', '2026-02-03', 1, 1101, 1, 0, 1102);
INSERT INTO libro_diario (cuenta_id, debe, haber, proceso_id, sucursal_id, entidad_id, moneda_id, conciliado, vencimiento, comprobante, cuota, cuotas, fechahora) VALUES
  (11201, 1000, 0, 1102, 1, 1101, 1, 0, '2026-02-03', 'X 0002-00000102', 1, 1, '2026-01-03'),
  (41301, 0, 1000, 1102, 1, 1101, 1, 0, '2026-01-03', 'X 0002-00000102', 0, 0, '2026-01-03');
