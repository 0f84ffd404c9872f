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
