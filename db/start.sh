#!/usr/bin/env bash
# Starts MariaDB, the SQL Server stand-in, on 127.0.0.1:3306 with its data in .data/ (ignored by git).
# On a new data folder it loads db/*.sql in name order: the databases, schema and seed rows.
set -euo pipefail
ROOT="$(cd "$(dirname "$0")/.." && pwd)"
DATA="$ROOT/.data/mariadb"
SOCK="$ROOT/.data/mariadb.sock"
OPTS=(--user=root --datadir="$DATA" --socket="$SOCK" --bind-address=127.0.0.1 --port=3306
      --lower-case-table-names=1 --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci
      --skip-log-bin --pid-file="$ROOT/.data/mariadb.pid" --log-error="$ROOT/.data/mariadb.log")
if mariadb-admin --socket="$SOCK" ping >/dev/null 2>&1; then exit 0; fi
NEW=0
if [ ! -d "$DATA/mysql" ]; then
  mkdir -p "$DATA"
  mariadb-install-db --user=root --datadir="$DATA" --lower-case-table-names=1 --skip-test-db >/dev/null
  NEW=1
fi
nohup mariadbd "${OPTS[@]}" >/dev/null 2>&1 &
for _ in $(seq 1 60); do
  mariadb-admin --socket="$SOCK" ping >/dev/null 2>&1 && break
  sleep 0.5
done
if [ "$NEW" = 1 ]; then
  for f in "$ROOT"/db/*.sql; do mariadb --socket="$SOCK" --default-character-set=utf8mb4 < "$f"; done
fi
echo "MariaDB on 127.0.0.1:3306"
