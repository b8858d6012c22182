#!/usr/bin/env bash
# Runs ServeurFTP once over the request files of its working folder, <home>/AppData/Local/Ftp.
# The home (SERVEURFTP_HOME, default /tmp/serveurftp) is handed to the program as a Windows-style
# Documents folder in HOME, as on Windows. Its debug file goes to c:\temp\Debug.txt, the folder
# "c:/temp" in the home. The FTP server and account are in ServeurFTP.exe.config.
set -eu
here=$(cd "$(dirname "$0")" && pwd)
home=${SERVEURFTP_HOME:-/tmp/serveurftp}
exe="$here/src/bin/Debug/net48/ServeurFTP.exe"
[ -f "$exe" ] || dotnet build "$here/src/ServeurFTP.vbproj" >/dev/null
mkdir -p "$home/AppData/Local/Ftp" "$home/c:/temp"
cd "$home"
HOME="$(printf '%s/Documents' "$home" | tr / '\\')" MONO_IOMAP=all exec mono "$exe" "$@"
