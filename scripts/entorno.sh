# Sourced by test.sh and start.sh: what the program needs from Mono on this machine.
export MONO_IOMAP=all LANG=es_MX.UTF-8
# Mono knows the Windows zone name that frmNom_AuditoriaSat asks for only as a file of that name.
zonas=${TMPDIR:-/tmp}/nomina-zoneinfo
if [ ! -e "$zonas/Central Standard Time (Mexico)" ]; then
  mkdir -p "$zonas" && cp -as /usr/share/zoneinfo/. "$zonas/" 2>/dev/null
  cp /usr/share/zoneinfo/America/Mexico_City "$zonas/Central Standard Time (Mexico)"
fi
export TZDIR=$zonas
