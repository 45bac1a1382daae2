#!/bin/bash
# Starts PostgreSQL on 127.0.0.1 and makes the database radiology (schema and sample data) if it is missing.
# --reset: load the schema and the sample data again anyway. Run as root.
set -e
cd "$(dirname "$0")/.."
version=$(ls /etc/postgresql | sort -V | tail -1)
pg_ctlcluster "$version" main status >/dev/null || pg_ctlcluster "$version" main start
admin() { runuser -u postgres -- psql -v ON_ERROR_STOP=1 -qtAc "$1"; }
load=$1
if [ -z "$(admin "SELECT 1 FROM pg_roles WHERE rolname = 'radiology'")" ]; then
    admin "CREATE ROLE radiology LOGIN PASSWORD 'radiology'"
fi
if [ -z "$(admin "SELECT 1 FROM pg_database WHERE datname = 'radiology'")" ]; then
    admin "CREATE DATABASE radiology OWNER radiology"
    load=--reset
fi
if [ "$load" = --reset ]; then
    PGPASSWORD=radiology PGOPTIONS='-c client_min_messages=warning' \
        psql -h 127.0.0.1 -U radiology -d radiology -v ON_ERROR_STOP=1 -q -f db/schema.sql -f db/sample.sql
fi
