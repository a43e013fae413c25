#!/usr/bin/env bash
# Stops the MariaDB started by db/start.sh.
ROOT="$(cd "$(dirname "$0")/.." && pwd)"
mariadb-admin --socket="$ROOT/.data/mariadb.sock" shutdown 2>/dev/null || true
