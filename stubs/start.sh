#!/usr/bin/env bash
# Builds ISA Stats and starts it under Mono with the stand-ins from stubs/: the SQL Server
# stand-in on 127.0.0.1:14330 (started here, and stopped on exit, unless one already listens
# there), FPCLib's array folders, and the browser and help viewer scripts on PATH. The arguments
# go to the program (/import [/all | /last], /install). Without a display it runs under Xvfb.
# Data is kept in $ISASTATS_HOME (default ~/.isastats).
set -eu
root=$(cd "$(dirname "$0")/.." && pwd)
data=${ISASTATS_HOME:-$HOME/.isastats}
mkdir -p "$data/sql" "$data/fpc"
dotnet build -v q -c Release "$root/src" >/dev/null
dotnet build -v q -c Release "$root/stubs/SqlServer" >/dev/null
if ! (exec 3<>/dev/tcp/127.0.0.1/14330) 2>/dev/null; then
  dotnet "$root/stubs/SqlServer/bin/Release/net10.0/SqlServer.dll" 14330 "$data/sql" >"$data/sql.log" 2>&1 &
  trap "kill $!" EXIT
  for i in $(seq 100); do grep -q listening "$data/sql.log" && break; sleep 0.2; done
fi
export PATH="$root/stubs:$PATH" FPCLIB_DATA="$data/fpc" MONO_HELP_VIEWER="$root/stubs/helpviewer" \
  MONO_IOMAP=all ISASTATS_OPENED="$data/opened.log"
run=(mono "$root/src/bin/Release/net48/ISAStats.exe" "$@")
if [ -n "${DISPLAY:-}" ]; then "${run[@]}"; else xvfb-run -a "${run[@]}"; fi
