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

-- needed by issue3 (parametro.GetValor; the parametro entity belongs to another group).
CREATE TABLE parametro (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nombre VARCHAR(100) NOT NULL DEFAULT '',
  valor TEXT,
  descripcion VARCHAR(255) NOT NULL DEFAULT '',
  acceso VARCHAR(20) NOT NULL DEFAULT '',
  categoria VARCHAR(50) NOT NULL DEFAULT '',
  adicionales TEXT
);
