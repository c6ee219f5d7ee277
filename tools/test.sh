#!/usr/bin/env bash
# The test command: builds everything and runs the xunit tests under Mono and Xvfb (needs tools/db.sh start first).
set -e
cd "$(dirname "$0")/.."
dotnet build renmeLin.slnx -v q -nologo
xvfb-run -a dotnet test tests/tests.vbproj --no-build --blame-hang-timeout 120s --blame-hang-dump-type none "$@"
