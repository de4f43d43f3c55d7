#!/bin/sh
# Stand-in for the company server: builds it, lays out the ASP.NET site (bin/ with the service dll,
# the .asmx/.ashx files with their folders, web.config, App_Data with the store's SQL) and runs the host on 127.0.0.1.
#   ./start.sh [port]            default port 8095
#   MOBSERVER_NEU=1 ./start.sh   store made afresh from sql/schema.sql + sql/seed.sql
set -e
cd "$(dirname "$0")"
PORT=${1:-8095}
dotnet build Host/MobServerHost.vbproj -nologo -v q
AUS=Host/bin/Debug
SITE=$AUS/site
mkdir -p "$SITE/bin" "$SITE/App_Data"
cp -r site/. "$SITE/"
cp "$AUS/MobServer.dll" "$SITE/bin/"
cp sql/schema.sql sql/seed.sql "$SITE/App_Data/"
if [ "$MOBSERVER_NEU" = "1" ]; then rm -f "$SITE/App_Data/MobServer.db"; fi
exec mono "$AUS/MobServerHost.exe" "$PORT" "$SITE"
