#!/usr/bin/env bash
# Builds the three parts and the tests, then runs every test under a virtual display.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/Tests.vbproj -nologo -v q
dotnet build examples/CommonExample/CommonExample.vbproj -nologo -v q
dotnet build examples/ControlsExample/ControlsExample.vbproj -nologo -v q
# Settings and the undo history of the tests go to a folder of their own.
export XDG_CONFIG_HOME XDG_DATA_HOME
XDG_CONFIG_HOME=$(mktemp -d); XDG_DATA_HOME=$(mktemp -d)
export MONO_IOMAP=all
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
set +e
# A window manager gives the windows focus and activation, as on a desktop.
xvfb-run -a bash -c 'openbox & sleep 1; exec mono "$0" "$1" -parallel none' \
  "$runner" "$PWD/tests/bin/Debug/net48/Tests.dll" | tee /tmp/rename-tests.log
rc=${PIPESTATUS[0]}
set -e
line=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*' /tmp/rename-tests.log | tail -1)
total=$(echo "$line" | sed 's/Total: \([0-9]*\).*/\1/'); errors=$(echo "$line" | sed 's/.*Errors: \([0-9]*\).*/\1/'); failed=$(echo "$line" | sed 's/.*Failed: \([0-9]*\)/\1/')
echo "$((total - errors - failed)) passed, $((errors + failed)) failed"
exit $rc
