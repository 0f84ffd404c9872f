#!/usr/bin/env bash
# Creates the database tesoreria from esquema.sql and datos.sql, and its user; starts MariaDB when none answers.
set -euo pipefail
cd "$(dirname "$0")"
if ! mysqladmin ping --silent 2>/dev/null; then
  mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld 2>/dev/null || true
  (mysqld_safe --bind-address=127.0.0.1 >/dev/null 2>&1 &)
  for _ in $(seq 60); do mysqladmin ping --silent 2>/dev/null && break; sleep 1; done
fi
mysql -u root <<SQL
DROP DATABASE IF EXISTS tesoreria;
CREATE DATABASE tesoreria CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE USER IF NOT EXISTS 'tesoreria'@'localhost' IDENTIFIED BY 'tesoreria';
CREATE USER IF NOT EXISTS 'tesoreria'@'127.0.0.1' IDENTIFIED BY 'tesoreria';
GRANT ALL ON tesoreria.* TO 'tesoreria'@'localhost';
GRANT ALL ON tesoreria.* TO 'tesoreria'@'127.0.0.1';
SQL
mysql -u root tesoreria < esquema.sql
mysql -u root tesoreria < datos.sql
