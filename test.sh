#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests with mono under Xvfb.
set -e
cd "$(dirname "$0")"
log=$(dotnet build tests/VOBJTool.Tests.vbproj -nologo -v:q 2>&1) || { echo "$log" | grep -E "error"; exit 1; }
export MONO_IOMAP=all
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Debug/net48/VOBJTool.Tests.dll "$@"
