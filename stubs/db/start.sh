#!/usr/bin/env bash
# スタブ（代替）: データベースサーバーの代わりに PostgreSQL 15 のクラスタを作り、
# 127.0.0.1:${MT0580_PGPORT:-55432} で起動してスキーマと見本データを読み込む。何度でも実行できる。
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
bin=/usr/lib/postgresql/15/bin
data=${MT0580_PGDATA:-/var/tmp/mt0580-pg}
port=${MT0580_PGPORT:-55432}
if [ ! -s "$data/PG_VERSION" ]; then
    mkdir -p "$data"; chown postgres "$data"
    su postgres -c "$bin/initdb -D '$data' -E UTF8 --locale=C -A trust" >/dev/null
fi
if ! su postgres -c "$bin/pg_ctl -D '$data' status" >/dev/null 2>&1; then
    su postgres -c "$bin/pg_ctl -D '$data' -l '$data/server.log' -w -o \"-c listen_addresses=127.0.0.1 -p $port -k /tmp\" start" >/dev/null
fi
psql="psql -h 127.0.0.1 -p $port -U postgres -v ON_ERROR_STOP=1 -q"
$psql -d postgres -tc "SELECT 1 FROM pg_database WHERE datname='mt0580'" | grep -q 1 || $psql -d postgres -c "CREATE DATABASE mt0580"
$psql -d mt0580 -f "$here/schema.sql" 2>&1 | grep -v NOTICE || true
echo "database mt0580 ready on 127.0.0.1:$port"
