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
