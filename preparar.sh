#!/bin/bash
# Prepares this machine: Mono, MariaDB started, database, user and schema.
set -e
cd "$(dirname "$0")"
apt-get update
DEBIAN_FRONTEND=noninteractive apt-get install -y mono-devel mariadb-server
if ! mysqladmin ping --silent; then
  mkdir -p /run/mysqld && chown mysql /run/mysqld
  mysqld_safe > /dev/null 2>&1 &
  for i in $(seq 60); do mysqladmin ping --silent && break; sleep 1; done
fi
mysql -e "CREATE DATABASE IF NOT EXISTS valoresbase; CREATE USER IF NOT EXISTS 'valores'@'localhost' IDENTIFIED BY 'valores'; GRANT ALL ON valoresbase.* TO 'valores'@'localhost'"
mysql valoresbase < src/formulados_tamanos.sql
