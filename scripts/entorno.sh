# Sourced by test.sh and start.sh: what the program needs from Mono on this machine.
export MONO_IOMAP=all LANG=es_MX.UTF-8
# Mono knows the Windows zone name that frmNom_AuditoriaSat asks for only as a file of that name.
zonas=${TMPDIR:-/tmp}/nomina-zoneinfo
if [ ! -e "$zonas/Central Standard Time (Mexico)" ]; then
  mkdir -p "$zonas" && cp -as /usr/share/zoneinfo/. "$zonas/" 2>/dev/null
  cp /usr/share/zoneinfo/America/Mexico_City "$zonas/Central Standard Time (Mexico)"
fi
export TZDIR=$zonas
# Mono's DataGrid.CurrentRowIndex is not the list position as on .NET (0 on an empty list, ignored on a grid not shown):
# a System.Windows.Forms patched to act as .NET's (scripts/DataGridMono.cs) goes in a private GAC that Mono searches first.
gac=${TMPDIR:-/tmp}/nomina-swf-$(md5sum < "$(dirname "${BASH_SOURCE[0]}")/DataGridMono.cs" | cut -c1-8); swf=$gac/lib/mono/gac/System.Windows.Forms/4.0.0.0__b77a5c561934e089
if [ ! -f "$swf/System.Windows.Forms.dll" ]; then
  cecil=$(ls -d /usr/lib/mono/gac/Mono.Cecil/0.11*/ | head -1); tmp=$(mktemp -d)
  mkdir -p "$swf" && mcs -out:"$tmp/p.exe" -r:"$cecil/Mono.Cecil.dll" "$(dirname "${BASH_SOURCE[0]}")/DataGridMono.cs" >/dev/null &&
    MONO_PATH=$cecil mono "$tmp/p.exe" /usr/lib/mono/4.5/System.Windows.Forms.dll "$tmp/swf.dll" && mv "$tmp/swf.dll" "$swf/System.Windows.Forms.dll"
  rm -rf "$tmp"
fi
export MONO_GAC_PREFIX=$gac
