#!/usr/bin/env bash
# README's test command: builds the program, the stand-ins and the tests, then runs the tests
# under Mono (Xvfb gives the forms a display). The tests start their own SQL Server stand-in.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build stubs/SqlServer/SqlServer.vbproj -c Release -v q -nologo
dotnet build stubs/Services/Services.vbproj -c Release -v q -nologo
dotnet build tests/BelteLio.Tests/BelteLio.Tests.vbproj -c Release -v q -nologo
runner=$(ls -d ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48)
export MONO_IOMAP=all LANG=es_ES.UTF-8
xvfb-run -a mono "$runner/xunit.console.exe" tests/BelteLio.Tests/bin/Release/net48/BelteLio.Tests.dll -parallel none "$@"
