#!/usr/bin/env bash
# Builds GedRetourWeb and its tests, starts the local servers afresh, then runs the tests under
# Mono in a virtual X display.
set -eo pipefail
cd "$(dirname "$0")/.."
bash stubs/servers.sh
dotnet build tests -v q -nologo
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
MONO_IOMAP=all xvfb-run -a mono "$packages/nunit.consolerunner/3.16.3/tools/nunit3-console.exe" --noresult tests/bin/Debug/net48/GedRetourWeb.Tests.dll | tee /tmp/tests.log
sed -n 's/.*Test Count: [0-9]*, Passed: \([0-9]*\), Failed: \([0-9]*\),.*/\1 passed, \2 failed/p' /tmp/tests.log
