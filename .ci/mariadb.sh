#!/usr/bin/env bash
# Starts a MariaDB of the project's own (datadir and socket under /tmp, 127.0.0.1:3306 only, table
# names case-insensitive as MySQL on Windows), then creates the database, its user and the schema.
set -euo pipefail
cd "$(dirname "$0")/.."
DATA=/tmp/importengine-mariadb
SOCK=$DATA/mysqld.sock
if ! mariadb-admin --socket=$SOCK ping >/dev/null 2>&1; then
  [ -d $DATA/mysql ] || mariadb-install-db --user=root --datadir=$DATA --lower-case-table-names=1 >/dev/null
  mariadbd --user=root --datadir=$DATA --socket=$SOCK --bind-address=127.0.0.1 --port=3306 \
    --lower-case-table-names=1 --pid-file=$DATA/mysqld.pid >/tmp/importengine-mariadb.log 2>&1 &
  for i in $(seq 60); do mariadb-admin --socket=$SOCK ping >/dev/null 2>&1 && break; sleep 1; done
fi
mariadb --socket=$SOCK <<'SQL'
CREATE DATABASE IF NOT EXISTS importengine;
CREATE USER IF NOT EXISTS 'importengine'@'127.0.0.1' IDENTIFIED BY 'importengine';
CREATE USER IF NOT EXISTS 'importengine'@'localhost' IDENTIFIED BY 'importengine';
GRANT ALL ON importengine.* TO 'importengine'@'127.0.0.1';
GRANT ALL ON importengine.* TO 'importengine'@'localhost';
SQL
mariadb --socket=$SOCK importengine < src/schema.sql
