#!/usr/bin/env bash
# Starts folha.NET (under Xvfb where there is no display); the database is made from db/folha.sql when it
# does not exist yet.
set -euo pipefail
cd "$(dirname "$0")"
banco_novo=0
. db/servidor.sh
exe=src/bin/Debug/net48/folhaNET.exe
if [ -n "${DISPLAY:-}" ]; then mono "$exe"; else xvfb-run -a mono "$exe"; fi
