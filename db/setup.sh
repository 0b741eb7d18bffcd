#!/usr/bin/env bash
# Starts MariaDB when it is not running, loads db/cinema_data.sql and makes a login for the
# programs:  db/setup.sh USER PASSWORD
set -euo pipefail
cd "$(dirname "$0")"
if ! mariadb-admin ping >/dev/null 2>&1; then
    mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
    (mysqld_safe >/dev/null 2>&1 &)
    for _ in $(seq 60); do mariadb-admin ping >/dev/null 2>&1 && break; sleep 1; done
fi
mariadb < cinema_data.sql
mariadb -e "CREATE USER IF NOT EXISTS '$1'@'localhost' IDENTIFIED BY '$2';
            GRANT SELECT, INSERT, UPDATE, EXECUTE ON cinema_data.* TO '$1'@'localhost';"
