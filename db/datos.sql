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
