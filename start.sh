#!/bin/sh
# Starts the company-server stand-in on 127.0.0.1:8095 and the program (part 005, bribeLix).
cd "$(dirname "$0")" || exit 1
APP=005_ALVEDORMOBbribeLix/src/bin/Debug/ALVEDORMOBbribeLix.exe
[ -f "$APP" ] || dotnet build bribeLix.slnx -nologo -v q || exit 1
stubs/MobServer/start.sh 8095 > /tmp/MobServer.log 2>&1 &
SERVER_PID=$!
trap 'kill $SERVER_PID 2>/dev/null' EXIT INT TERM
until curl -s -o /dev/null http://127.0.0.1:8095/MobService2.asmx; do
  kill -0 $SERVER_PID 2>/dev/null || { cat /tmp/MobServer.log; exit 1; }
  sleep 1
done
[ -n "$DISPLAY" ] || X="xvfb-run -a -s -noreset" # see tests/run.sh
# a German program: Mono takes the culture (dates 15.12.2026, decimal comma) from LANG
cd "$(dirname "$APP")" && LANG=de_DE.UTF-8 MONO_IOMAP=all temp=/tmp $X mono ALVEDORMOBbribeLix.exe
