#!/usr/bin/env bash
# Builds folha.NET and runs its tests against a fresh copy of the project's database.
set -euo pipefail
cd "$(dirname "$0")"
. db/servidor.sh
LANG=C.UTF-8 LC_ALL=C.UTF-8 dotnet build tests/folhaNET.Tests.vbproj -nologo -v q
xvfb-run -a mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe \
    tests/bin/Debug/net48/folhaNET.Tests.dll -noshadow -parallel none "$@"
