#!/usr/bin/env bash
# The test command: starts the private MariaDB when it is not running (it keeps running; tools/db.sh stop stops it),
# builds everything and runs the xunit tests under Mono and Xvfb.
set -e
cd "$(dirname "$0")/.."
tools/db.sh start
dotnet build renmeLin.slnx -v q -nologo
xvfb-run -a dotnet test tests/tests.vbproj --no-build --blame-hang-timeout 120s --blame-hang-dump-type none "$@"
