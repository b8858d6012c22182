#!/usr/bin/env bash
# Builds both programs and runs all their tests (see README).
# Forms need a display with a window manager: without DISPLAY, an Xvfb display and jwm are started.
set -u
cd "$(dirname "$0")"
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:97
  Xvfb "$DISPLAY" -screen 0 800x600x24 >/dev/null 2>&1 & xvfb=$!
  sleep 1
  jwm >/dev/null 2>&1 & wm=$!
  trap 'kill $wm $xvfb 2>/dev/null' EXIT
  sleep 1
fi
# TaltaTro reads \My Documents\CHEMIN.DAT and rewrites \My documents\CHEMIN.DAT: one folder.
mkdir -p "/My Documents"
[ -L "/My documents" ] || { rm -rf "/My documents"; ln -s "/My Documents" "/My documents"; }
# ServeurFTP's tests talk to the FTP server stand-in of stubs/ftp-server.
(exec 3<>/dev/tcp/127.0.0.1/21) 2>/dev/null || stubs/ftp-server/start.sh
export MONO_IOMAP=all LANG=fr_FR.UTF-8 DOTNET_CLI_UI_LANGUAGE=en
passed=0; failed=0; status=0
for project in 001_TaltaTro/tests 002_ServeurFTP/tests; do
  out=$(dotnet test "$project" 2>&1); rc=$?
  printf '%s\n' "$out"
  [ $rc -eq 0 ] || status=1
  line=$(printf '%s\n' "$out" | grep -E 'Passed!|Failed!' | tail -1)
  p=$(printf '%s' "$line" | sed -nE 's/.*Passed: *([0-9]+).*/\1/p'); f=$(printf '%s' "$line" | sed -nE 's/.*Failed: *([0-9]+).*/\1/p')
  passed=$((passed + ${p:-0})); failed=$((failed + ${f:-0}))
  [ -n "$line" ] || status=1
done
echo "$passed passed, $failed failed"
exit $status
