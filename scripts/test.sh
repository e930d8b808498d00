#!/usr/bin/env bash
# Builds and runs the tests: starts PostgreSQL and the web host (scripts/start.sh), runs the xunit tests under Mono, stops the host.
set -e
cd "$(dirname "$0")/.."
bash scripts/start.sh
trap 'bash scripts/stop.sh' EXIT
dotnet build tests/Tests.vbproj -nologo -v q
mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe tests/bin/Debug/net48/Tests.dll
