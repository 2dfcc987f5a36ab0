#!/bin/bash
# Starts the program: builds if needed, starts the SQL Server and printer stand-ins, then Trader.exe.
set -eu
cd "$(dirname "$0")"
out=src/bin/Debug/net48
[ -f $out/Trader.exe ] || dotnet build src/Trader.vbproj -nologo -v q -clp:ErrorsOnly
[ -f stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll ] || dotnet build stubs/SqlServer/SqlServer.vbproj -nologo -v q -clp:ErrorsOnly
bash stubs/printer.sh || true
cd $out
[ -f Resources/ServerName.ini ] || printf '127.0.0.1,14330\nSERVER\n' > Resources/ServerName.ini
(exec 3<>/dev/tcp/127.0.0.1/14330) 2>/dev/null || { dotnet ../../../../stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll 14330 >> sqlserver.log 2>&1 & }
until (exec 3<>/dev/tcp/127.0.0.1/14330) 2>/dev/null; do sleep 0.2; done
export MONO_IOMAP=all FONTCONFIG_FILE=$(pwd)/../../../../stubs/fonts.conf
# frmSecondDisplay lists the user's Pictures folder, which a Windows profile always has.
mkdir -p "${XDG_PICTURES_DIR:-$HOME/Pictures}"
if [ -n "${DISPLAY:-}" ]; then exec mono Trader.exe; fi
exec xvfb-run -a -s "-screen 0 1280x1024x24" mono Trader.exe
