#!/usr/bin/env bash
# Installs and starts MariaDB (without systemd) and the MariaDB ODBC driver for the Delivery
# Checker's database tests: database tellera, user tellera/tellera, table SMS_LogErrors, and the
# ODBC DSN TelleraMariaDB in /etc/odbc.ini. Run as root; safe to run again.
set -euo pipefail

if ! dpkg -s mariadb-server mariadb-client unixodbc odbc-mariadb >/dev/null 2>&1; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends mariadb-server mariadb-client unixodbc odbc-mariadb
fi

if ! mariadb-admin ping >/dev/null 2>&1; then
  mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
  [ -d /var/lib/mysql/mysql ] || mariadb-install-db --user=mysql --datadir=/var/lib/mysql >/dev/null
  nohup /usr/sbin/mariadbd --user=mysql --bind-address=127.0.0.1 >/var/log/mariadbd-tests.log 2>&1 &
  for _ in $(seq 1 60); do mariadb-admin ping >/dev/null 2>&1 && break; sleep 1; done
  mariadb-admin ping
fi

# The program's SQL escapes quotes by doubling them only (the SQL Server way): backslashes, as in
# its "dd\MM\yyyy" dates, stay literal.
mariadb <<'SQL'
SET GLOBAL sql_mode = CONCAT(@@GLOBAL.sql_mode, ',NO_BACKSLASH_ESCAPES');
CREATE DATABASE IF NOT EXISTS tellera;
CREATE USER IF NOT EXISTS 'tellera'@'localhost' IDENTIFIED BY 'tellera';
CREATE USER IF NOT EXISTS 'tellera'@'127.0.0.1' IDENTIFIED BY 'tellera';
GRANT ALL PRIVILEGES ON tellera.* TO 'tellera'@'localhost';
GRANT ALL PRIVILEGES ON tellera.* TO 'tellera'@'127.0.0.1';
CREATE TABLE IF NOT EXISTS tellera.SMS_LogErrors (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  DateandTime VARCHAR(50),
  Description TEXT,
  ApplicationName VARCHAR(50)
);
SQL

driver=$(dpkg -L odbc-mariadb | grep '/libmaodbc\.so$' | head -n 1)
if ! grep -q '^\[TelleraMariaDB\]' /etc/odbc.ini 2>/dev/null; then
  cat >>/etc/odbc.ini <<INI
[TelleraMariaDB]
Description = Delivery Checker tests (MariaDB)
Driver = $driver
Server = 127.0.0.1
Port = 3306
Database = tellera
INI
fi
