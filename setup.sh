#!/usr/bin/env bash
# Installs what the program needs from Debian, starts PostgreSQL, creates the syslog database
# with its schema (and the syslog server stand-in's sample rows when it is empty), and defines
# the ODBC data source "Syslog" (user syslog, password syslog). Safe to run again.
set -euo pipefail
cd "$(dirname "$0")"
packages="mono-complete xvfb postgresql odbc-postgresql unixodbc mupdf"
if ! dpkg -s $packages >/dev/null 2>&1; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q $packages
fi

version=$(ls /usr/lib/postgresql | sort -n | tail -n 1)
pg_lsclusters -h | grep -q online || pg_ctlcluster "$version" main start
psql_su() { su postgres -c "psql -v ON_ERROR_STOP=1 -qAt $*"; }
[ "$(psql_su "-c \"SELECT 1 FROM pg_roles WHERE rolname = 'syslog'\"")" = 1 ] ||
    psql_su "-c \"CREATE ROLE syslog LOGIN PASSWORD 'syslog'\""
[ "$(psql_su "-c \"SELECT 1 FROM pg_database WHERE datname = 'syslog'\"")" = 1 ] ||
    psql_su "-c \"CREATE DATABASE syslog OWNER syslog\""
export PGPASSWORD=syslog PGOPTIONS="-c client_min_messages=warning"
db() { psql -v ON_ERROR_STOP=1 -qAt -h localhost -U syslog syslog "$@"; }
db -f src/schema.sql
[ "$(db -c 'SELECT count(*) FROM SYSLOG')" != 0 ] || db -f stubs/syslog_server_sample.sql

if ! odbcinst -q -s -n Syslog >/dev/null 2>&1; then
    printf '[Syslog]\nDriver = PostgreSQL Unicode\nServername = localhost\nPort = 5432\nDatabase = syslog\n' >> /etc/odbc.ini
fi
# Log_In_Form lists the data sources named under this registry key.
csharp -e 'Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@"Software\ODBC\ODBC.INI\ODBC Data Sources").SetValue("Syslog", "PostgreSQL Unicode");' >/dev/null
