#!/usr/bin/env bash
# Starts the local MariaDB server (127.0.0.1 only) and loads the test database.
set -e
cd "$(dirname "$0")"
printf '[mysqld]\nbind-address = 127.0.0.1\n' > /etc/mysql/mariadb.conf.d/99-selvirix-tests.cnf
mysqladmin ping --silent >/dev/null 2>&1 || service mariadb start > /dev/null
for i in $(seq 30); do mysqladmin ping --silent >/dev/null 2>&1 && break; sleep 1; done
mysql < init.sql
