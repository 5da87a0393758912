#!/usr/bin/env bash
# Stands in for stopping Microsoft SQL Server: stops the TDS stand-in and its private MariaDB started by start.sh.
DATA="${SQLSTUB_DATA:-/tmp/sqlstub}"
[ -f "$DATA/tds.pid" ] && kill "$(cat "$DATA/tds.pid")" 2>/dev/null; rm -f "$DATA/tds.pid"
if [ -f "$DATA/mysqld.pid" ]; then p="$(cat "$DATA/mysqld.pid")"; kill "$p" 2>/dev/null
  for i in $(seq 1 60); do kill -0 "$p" 2>/dev/null || break; sleep 0.5; done; fi
echo "SQL Server stand-in stopped"
