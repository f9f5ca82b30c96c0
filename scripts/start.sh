#!/bin/bash
# Starts eSymon: the servers (scripts/servers.sh), then builds esymon.sln and runs the program under
# Mono, inside a virtual display when there is none. Arguments go to servers.sh (e.g. --reset-db).
set -e
ROOT=$(cd "$(dirname "$0")/.." && pwd)
"$ROOT/scripts/servers.sh" "$@"
missing=""
for p in mono-complete xvfb xauth; do dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"; done
if [ -n "$missing" ]; then
  apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y $missing
fi
command -v dotnet >/dev/null || { echo "The .NET SDK (dotnet) is needed to build esymon.sln." >&2; exit 1; }
dotnet build "$ROOT/esymon.sln"
cd "$ROOT/001_esymon/src/bin/Debug/net48"
export MONO_IOMAP=all
if [ -z "$DISPLAY" ]; then
  exec xvfb-run -a mono esymon.exe
fi
exec mono esymon.exe
