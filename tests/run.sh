#!/usr/bin/env bash
# Builds ISA Stats, its stand-ins and its tests, and runs the tests under Mono on a virtual display,
# with a fresh user profile (Mono keeps the registry under HOME) and the SQL Server stand-in on
# 127.0.0.1:14330 serving a fresh data folder.
set -eu
root=$(cd "$(dirname "$0")/.." && pwd)
dotnet build -c Release "$root/stubs/SqlServer"
dotnet build "$root/tests/ISAStats.Tests"
work=$(mktemp -d)
mkdir -p "$work/home" "$work/sql"
dotnet "$root/stubs/SqlServer/bin/Release/net10.0/SqlServer.dll" 14330 "$work/sql" >"$work/sql.log" 2>&1 &
trap "kill $!; rm -rf '$work'" EXIT
for i in $(seq 100); do grep -q listening "$work/sql.log" && break; sleep 0.2; done
HOME="$work/home" PATH="$root/stubs:$PATH" MONO_HELP_VIEWER="$root/stubs/helpviewer" MONO_IOMAP=all \
  xvfb-run -a dotnet test --no-build "$root/tests/ISAStats.Tests"
