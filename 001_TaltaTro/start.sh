#!/usr/bin/env bash
# Starts TaltaTro on a copy of the sample data folder (001_TaltaTro/data).
# The work folder (TALTATRO_WORK, default /tmp/taltatro) is copied from the sample once and kept
# across runs: remove it to start again from the sample. Without a display, the program runs under
# Xvfb with the jwm window manager (Mono raises Form.Activated only under a window manager).
set -eu
here=$(cd "$(dirname "$0")" && pwd)
work=${TALTATRO_WORK:-/tmp/taltatro}
if [ -z "${DISPLAY:-}" ]; then
  exec xvfb-run -a -s "-screen 0 800x600x24" env TALTATRO_WM=1 "$0" "$@"
fi
if [ "${TALTATRO_WM:-0}" = 1 ]; then jwm >/dev/null 2>&1 & sleep 1; fi
exe="$here/src/bin/Debug/net48/TaltaTro.exe"
[ -f "$exe" ] || dotnet build "$here/src/TaltaTro.vbproj" >/dev/null
if [ ! -d "$work" ]; then mkdir -p "$work" && cp -r "$here/data/." "$work/"; fi
# REP_PSION is read from \My Documents\CHEMIN.DAT and rewritten to \My documents\CHEMIN.DAT: one folder
# on Windows, so "/My documents" is a link to "/My Documents" (MONO_IOMAP would pick either).
mkdir -p "/My Documents"
[ -L "/My documents" ] || { rm -rf "/My documents"; ln -s "/My Documents" "/My documents"; }
printf '%s\r\n' "$(printf '%s/' "$work" | tr / '\\')" > "/My Documents/CHEMIN.DAT"
cd "$work"
MONO_IOMAP=all LANG=fr_FR.UTF-8 exec mono "$exe" "$@"
