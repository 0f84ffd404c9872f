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

-- pagos: the cash payment method (pesos), usable in both branches for clients and suppliers.
INSERT INTO forma_pago (id, nombre, tipo, orden, aplicable, operacion_conciliada, moneda_id, cuenta_id) VALUES
  (1, 'EFECTIVO', 'EFECTIVO', 1, 'CLIENTE,PROVEEDOR', 'AMBOS', 1, 11101);
INSERT INTO forma_pago_sucursal (forma_pago_id, sucursal_id) VALUES (1, 1), (1, 2);
