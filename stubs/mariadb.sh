#!/usr/bin/env bash
# Stand-in for the remote MySQL server: (re)starts Debian's MariaDB on 127.0.0.1 with the settings below
# and makes the database and user that the iDatabase, iUser and iPassword settings of App.config name.
# MySql.Data 6.9 knows neither the name utf8mb3 nor collations without an id, which MariaDB 10.11 gives
# unless it keeps its own utf8mb4 for every connection and old_mode says otherwise; and it fails reading
# the notes of DROP TABLE IF EXISTS (in utf8mb3), which sql_notes turns off.
set -euo pipefail
cat > /etc/mysql/mariadb.conf.d/90-evlalio.cnf <<'CNF'
[mysqld]
bind-address = 127.0.0.1
skip-character-set-client-handshake
character-set-server = utf8mb4
collation-server = utf8mb4_general_ci
old-mode = UTF8_IS_UTF8MB3,NO_NULL_COLLATION_IDS
CNF
if mysqladmin ping >/dev/null 2>&1; then
    mysqladmin shutdown
fi
mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
(mysqld_safe >/dev/null 2>&1 &)
for _ in $(seq 60); do mysqladmin ping >/dev/null 2>&1 && break; sleep 1; done
mysql <<'SQL'
SET GLOBAL sql_notes = 0;
CREATE DATABASE IF NOT EXISTS evlalio;
CREATE USER IF NOT EXISTS 'evlalio'@'localhost' IDENTIFIED BY 'evlalio';
CREATE USER IF NOT EXISTS 'evlalio'@'127.0.0.1' IDENTIFIED BY 'evlalio';
GRANT ALL ON evlalio.* TO 'evlalio'@'localhost';
GRANT ALL ON evlalio.* TO 'evlalio'@'127.0.0.1';
SQL
