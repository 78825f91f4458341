#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono on $DISPLAY, or on an Xvfb of
# its own when none is set. The program's saved settings go to a home folder of the run's own.
set -euo pipefail
cd "$(dirname "$0")"
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a -s "-screen 0 1280x1024x24" bash "$0"; fi
dotnet build tests/UnitTC.Tests.vbproj -nologo -v q
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
MONO_IOMAP=all HOME="$(mktemp -d)" mono "$runner" tests/bin/Debug/net48/UnitTC.Tests.dll -parallel none
