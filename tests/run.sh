#!/usr/bin/env bash
# Builds the program, the SQL Server stand-in and the tests, then runs the tests under Mono
# (each run starts its own stand-in on a free loopback port with a new database).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build stubs/SqlServer
dotnet build tests -c Release
packages=$(dotnet nuget locals global-packages --list | sed 's/^[^:]*: //')
export MONO_IOMAP=all
xvfb-run -a timeout 900 mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Release/net48/SelriRa.Tests.dll
