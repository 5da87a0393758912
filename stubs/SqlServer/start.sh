#!/usr/bin/env bash
# Stands in for Microsoft SQL Server: starts a private MariaDB and the TDS stand-in (SqlServerStandIn) in front of it.
# Settings (environment): SQLSTUB_DATA (/tmp/sqlstub), SQLSTUB_PORT (1433), SQLSTUB_MYSQL_PORT (3307), SQLSTUB_PASSWORD (any if empty),
# SQLSTUB_DB_FILES (the data folder for detached databases' files; the checkout path's first two characters, then /SierraBD/Nom:
# the program's modPathBD\Nom when it runs from this checkout).
set -euo pipefail
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
DATA="${SQLSTUB_DATA:-/tmp/sqlstub}"; PORT="${SQLSTUB_PORT:-1433}"; MYPORT="${SQLSTUB_MYSQL_PORT:-3307}"
ARCHIVOS="${SQLSTUB_DB_FILES:-${HERE:0:2}/SierraBD/Nom}"
DLL="$HERE/bin/Release/net10.0/SqlServerStandIn.dll"
mkdir -p "$DATA" "$ARCHIVOS"
up() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
COLL=utf8mb4_uca1400_spanish_as_ci
mariadbd --version | grep -Eq 'Ver (10\.(1[0-9])|1[1-9])\.' || COLL=utf8mb4_spanish_ci
if ! up "$MYPORT"; then
  if [ ! -d "$DATA/db/mysql" ]; then
    mariadb-install-db --no-defaults --user=root --datadir="$DATA/db" --auth-root-authentication-method=normal \
      --skip-test-db --lower-case-table-names=1 >"$DATA/install.log" 2>&1
  fi
  nohup mariadbd --no-defaults --user=root --datadir="$DATA/db" --socket="$DATA/mysqld.sock" --port="$MYPORT" \
    --bind-address=127.0.0.1 --pid-file="$DATA/mysqld.pid" --log-error="$DATA/mysqld.err" --skip-log-bin \
    --lower-case-table-names=1 --character-set-server=utf8mb4 --collation-server=$COLL \
    --sql-mode=PAD_CHAR_TO_FULL_LENGTH,STRICT_TRANS_TABLES,NO_BACKSLASH_ESCAPES,NO_ENGINE_SUBSTITUTION,ERROR_FOR_DIVISION_BY_ZERO \
    --innodb-strict-mode=0 --innodb-buffer-pool-size=64M --max-connections=500 --skip-name-resolve >/dev/null 2>&1 &
  for i in $(seq 1 60); do up "$MYPORT" && break; sleep 0.5; done
  up "$MYPORT" || { echo "mariadbd did not start; see $DATA/mysqld.err" >&2; exit 1; }
fi
if ! up "$PORT"; then
  if [ ! -f "$DLL" ] || [ -n "$(find "$HERE" -maxdepth 1 -name '*.vb*' -newer "$DLL")" ]; then (cd "$HERE" && dotnet build -c Release -nologo -v q >"$DATA/build.log" 2>&1) || { cat "$DATA/build.log" >&2; exit 1; }; fi
  nohup dotnet "$DLL" --port "$PORT" --mysql-port "$MYPORT" --db-files "$ARCHIVOS" >"$DATA/tds.log" 2>&1 &
  echo $! >"$DATA/tds.pid"
  for i in $(seq 1 60); do up "$PORT" && break; sleep 0.5; done
  up "$PORT" || { echo "TDS stand-in did not start; see $DATA/tds.log" >&2; exit 1; }
fi
echo "SQL Server stand-in on 127.0.0.1,$PORT (MariaDB 127.0.0.1:$MYPORT, data $DATA)"
