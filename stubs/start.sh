#!/usr/bin/env bash
# Starts the stand-ins on 127.0.0.1 unless they already answer: SAT services (8781), licence
# service (8782, always refuses), SMTP sink (2525; mails kept in .data/smtp),
# the client web service WELLARIO (8783), the SAT 69 / 69-B list files (8784), Server Zero (8785;
# what processes report kept in .data/serverzero). Logs in .data/stubs.
set -euo pipefail
ROOT="$(cd "$(dirname "$0")/.." && pwd)"
LOGS="$ROOT/.data/stubs"
mkdir -p "$LOGS" "$ROOT/.data/smtp"
up() { python3 -c "import socket,sys; socket.create_connection(('127.0.0.1', $1), 1)" 2>/dev/null; }
start() { # name port args...
  local name=$1 port=$2; shift 2
  up "$port" && return 0
  nohup python3 "$ROOT/stubs/$name/$name.py" "$port" "$@" >"$LOGS/$name.log" 2>&1 &
  for _ in $(seq 1 50); do up "$port" && return 0; sleep 0.1; done
  echo "stub $name did not start on $port" >&2; return 1
}
start sat 8781
start licencia 8782
start smtp 2525 "$ROOT/.data/smtp"
start wellario 8783
start listas 8784
start serverzero 8785 "$ROOT/.data/serverzero"
echo "Stand-ins on 127.0.0.1: SAT 8781, licencia 8782, SMTP 2525, WELLARIO 8783, listas 8784, Servidor Cero 8785"
