#!/usr/bin/env bash
# Installs what the program and its tests need from Debian's packages (Mono, Xvfb, MariaDB, the
# IPA Gothic font, pdftotext), starts MariaDB on 127.0.0.1, creates the program's database mate
# and the tests' database mate_test with their user, and loads src/schema.sql into each.
# Running it again does no harm.
set -euo pipefail
cd "$(dirname "$0")"
SUDO=""; [ "$(id -u)" = 0 ] || SUDO=sudo
missing=$(for p in mono-devel xvfb xauth mariadb-server fonts-ipafont-gothic poppler-utils; do
  dpkg -s "$p" >/dev/null 2>&1 || echo "$p"; done)
if [ -n "$missing" ]; then
  $SUDO apt-get update -q
  # shellcheck disable=SC2086
  DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y -q --no-install-recommends $missing
fi
if ! $SUDO mariadb -uroot -e 'SELECT 1' >/dev/null 2>&1; then
  $SUDO service mariadb start >/dev/null
fi
for db in mate mate_test; do
  $SUDO mariadb -uroot <<SQL
CREATE DATABASE IF NOT EXISTS $db CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'mate'@'127.0.0.1' IDENTIFIED BY 'mate';
GRANT ALL ON $db.* TO 'mate'@'127.0.0.1';
SQL
  $SUDO mariadb -uroot --default-character-set=utf8mb4 --init-command="SET sql_mode=ORACLE" "$db" < src/schema.sql
done
