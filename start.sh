#!/bin/bash
# Starts the program: builds if needed, starts the SQL Server and printer stand-ins, then Trader.exe.
set -eu
cd "$(dirname "$0")"
out=src/bin/Debug/net48
[ -f $out/Trader.exe ] || dotnet build src/Trader.vbproj -nologo -v q
[ -f stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll ] || dotnet build stubs/SqlServer/SqlServer.vbproj -nologo -v q
bash stubs/printer.sh || true
cd $out
[ -f Resources/ServerName.ini ] || printf '127.0.0.1,14330\nSERVER\n' > Resources/ServerName.ini
(exec 3<>/dev/tcp/127.0.0.1/14330) 2>/dev/null || { dotnet ../../../../stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll 14330 >> sqlserver.log 2>&1 & }
until (exec 3<>/dev/tcp/127.0.0.1/14330) 2>/dev/null; do sleep 0.2; done
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:99
  pgrep -f "Xvfb :99" >/dev/null || { Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 & sleep 1; }
fi
MONO_IOMAP=all exec mono Trader.exe
