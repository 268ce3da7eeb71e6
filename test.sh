#!/usr/bin/env bash
# Builds the program and its tests and runs the tests under Mono.
source "$(dirname "$0")/env.sh"
dotnet build tests/App.Tests/App.Tests.vbproj -nologo -v q -clp:ErrorsOnly
runner=$(find ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48 -name xunit.console.exe)
HOME=$(mktemp -d) xvfb-run -a mono "$runner" tests/App.Tests/bin/Debug/net48/App.Tests.dll "$@"
