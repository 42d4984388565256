#!/usr/bin/env bash
# Builds folha.NET and runs its tests against a fresh copy of the project's database, and leaves a fresh one
# behind for ./start.sh.
set -euo pipefail
cd "$(dirname "$0")"
. db/servidor.sh
trap banco_do_zero EXIT
export TMPDIR="$PWD/.dados/tmp"   # the files the tests write, in a folder of this run only
rm -rf "$TMPDIR" && mkdir -p "$TMPDIR"
LANG=C.UTF-8 LC_ALL=C.UTF-8 dotnet build tests/folhaNET.Tests.vbproj -nologo -v q
xvfb-run -a -s "-screen 0 1280x1024x24" mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe \
    tests/bin/Debug/net48/folhaNET.Tests.dll -noshadow -parallel none "$@"
