#!/bin/bash
# Starts SWAtoUpdt as its users run it, against the stand-in update server on 127.0.0.1.
# Usage: bash stubs/UpdateServer/start-updater.sh [version offered]
# The offered version defaults to 1.0.0.1, a new update for the built 1.0.0.0; the installer
# offered is a copy of the SWBrowser stand-in, which prints a line when it is started.
# SWB_UPDATER_DIR (default bin/updater) holds the served folder; SWB_UPDATE_PORT (default 8931) is
# the port.
root=$(cd "$(dirname "$0")/../.." && pwd)
work=${SWB_UPDATER_DIR:-$root/bin/updater}
port=${SWB_UPDATE_PORT:-8931}
mkdir -p "$work/served/files"
printf %s "${1:-1.0.0.1}" > "$work/served/files/swb_upd.txt.swrn"
cp "$root/bin/SWBrowser.exe" "$work/served/files/swb_upd.exe.swrn"
mono "$root/bin/UpdateServer.exe" "$work/served" "$port" &
server=$!
trap 'kill $server' EXIT
sleep 1
http_proxy=http://127.0.0.1:$port MONO_IOMAP=all mono "$root/bin/SWAtoUpdt.exe"
