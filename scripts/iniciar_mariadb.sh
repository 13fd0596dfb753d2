#!/bin/bash
# Arranca el MariaDB de Debian en 127.0.0.1:3306 (si no está ya en marcha) y crea el usuario "gestor"
# que usan el programa de escritorio y el servicio web. Idempotente.
set -e
if ! mysqladmin ping --silent 2>/dev/null; then
    service mariadb start >/dev/null 2>&1 || (mysqld_safe --bind-address=127.0.0.1 >/dev/null 2>&1 &)
    for i in $(seq 60); do mysqladmin ping --silent 2>/dev/null && break; sleep 1; done
fi
mysql -uroot <<'SQL'
CREATE USER IF NOT EXISTS 'gestor'@'localhost' IDENTIFIED BY 'gestor';
CREATE USER IF NOT EXISTS 'gestor'@'127.0.0.1' IDENTIFIED BY 'gestor';
GRANT ALL PRIVILEGES ON *.* TO 'gestor'@'localhost';
GRANT ALL PRIVILEGES ON *.* TO 'gestor'@'127.0.0.1';
FLUSH PRIVILEGES;
SQL
