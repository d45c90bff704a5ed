#!/usr/bin/env bash
# Builds EvlaLio and starts it under Mono, with the vendor's site stand-in (stubs/vendor) served on
# 127.0.0.1:8765 while it runs. Remote mode also needs the MariaDB of stubs/mariadb.sh.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src -v quiet -nologo
cp src/bin/Debug/MySql.Data.dll src/bin/Debug/mysqldump.exe stubs/vendor/public/Software/
python3 -m http.server 8765 --bind 127.0.0.1 --directory stubs/vendor >/dev/null 2>&1 &
sito=$!
trap 'kill $sito' EXIT
cd src/bin/Debug
MONO_IOMAP=all mono EvlaLio.exe
