#!/usr/bin/env bash
# Stand-in for the remote MySQL server: starts Debian's MariaDB on 127.0.0.1 (when it is not running)
# and makes the database and user that the iDatabase, iUser and iPassword settings of App.config name.
set -euo pipefail
if ! mysqladmin ping >/dev/null 2>&1; then
    mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
    (mysqld_safe --bind-address=127.0.0.1 >/dev/null 2>&1 &)
    for _ in $(seq 60); do mysqladmin ping >/dev/null 2>&1 && break; sleep 1; done
fi
mysql <<'SQL'
CREATE DATABASE IF NOT EXISTS evlalio;
CREATE USER IF NOT EXISTS 'evlalio'@'localhost' IDENTIFIED BY 'evlalio';
CREATE USER IF NOT EXISTS 'evlalio'@'127.0.0.1' IDENTIFIED BY 'evlalio';
GRANT ALL ON evlalio.* TO 'evlalio'@'localhost';
GRANT ALL ON evlalio.* TO 'evlalio'@'127.0.0.1';
SQL
