#!/usr/bin/env bash
# Starts MariaDB on this machine if it is not running, creates the program's user and loads the
# schema and the sample rows (stubs/sample-data.sql).
set -e
cd "$(dirname "$0")/.."
if ! mysqladmin ping >/dev/null 2>&1; then
  service mariadb start >/dev/null || { mkdir -p /run/mysqld; mysqld_safe >/dev/null 2>&1 & }
  for i in $(seq 30); do mysqladmin ping >/dev/null 2>&1 && break; sleep 1; done
fi
mysql < db/schema.sql
mysql <<'SQL'
CREATE USER IF NOT EXISTS 'dalsanix'@'127.0.0.1' IDENTIFIED BY 'dalsanix';
CREATE USER IF NOT EXISTS 'dalsanix'@'localhost' IDENTIFIED BY 'dalsanix';
GRANT ALL ON dalsanix.* TO 'dalsanix'@'127.0.0.1';
GRANT ALL ON smartcms.* TO 'dalsanix'@'127.0.0.1';
GRANT ALL ON dalsanix.* TO 'dalsanix'@'localhost';
GRANT ALL ON smartcms.* TO 'dalsanix'@'localhost';
SQL
mysql < stubs/sample-data.sql
