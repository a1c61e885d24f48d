#!/usr/bin/env bash
# Starts PostgreSQL 15 on 127.0.0.1:5432 (trust sign-in, user postgres), with its data in
# $LISTA_PGDATA (default /tmp/listacontrol-pg), unless a server already answers there; then,
# unless the database listacontrol is there already, creates it and loads db/schema.sql into it.
set -euo pipefail
cd "$(dirname "$0")"
PGBIN=/usr/lib/postgresql/15/bin
DADOS=${LISTA_PGDATA:-/tmp/listacontrol-pg}
if ! "$PGBIN/pg_isready" -q -h 127.0.0.1 -p 5432; then
  if [ ! -s "$DADOS/PG_VERSION" ]; then
    install -d -o postgres -g postgres -m 700 "$DADOS"
    runuser -u postgres -- "$PGBIN/initdb" -D "$DADOS" -U postgres -A trust >/dev/null
  fi
  runuser -u postgres -- "$PGBIN/pg_ctl" -D "$DADOS" -l "$DADOS/servidor.log" -w \
    -o "-h 127.0.0.1 -p 5432 -k /tmp" start >/dev/null
fi
psql -h 127.0.0.1 -U postgres -qtAc "SELECT 1 FROM pg_database WHERE datname = 'listacontrol'" | grep -q 1 \
  || { psql -h 127.0.0.1 -U postgres -qc "CREATE DATABASE listacontrol"
     PGOPTIONS=--client-min-messages=warning psql -h 127.0.0.1 -U postgres -d listacontrol -q -v ON_ERROR_STOP=1 -f schema.sql; }
