#!/usr/bin/env bash
# Stands in for sqlcmd: runs a T-SQL script (batches split on GO lines) through the SQL Server stand-in's rewriter.
# Usage: run.sh --script file.sql --database NAME [--create]   or   run.sh --query "sql" --database NAME
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
DLL="$HERE/bin/Release/net10.0/SqlServerStandIn.dll"
[ -f "$DLL" ] && [ -z "$(find "$HERE" -maxdepth 1 -name '*.vb*' -newer "$DLL")" ] || (cd "$HERE" && dotnet build -c Release -nologo -v q >/dev/null) || exit 1
bash "$HERE/start.sh" >/dev/null || exit 1
exec dotnet "$DLL" --mysql-port "${SQLSTUB_MYSQL_PORT:-3307}" --db-files "${SQLSTUB_DB_FILES:-${HERE:0:2}/SierraBD/Nom}" "$@"
