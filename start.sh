#!/usr/bin/env bash
# Builds and starts UnitTC under Mono on $DISPLAY, or on an Xvfb of its own when none is set.
# The thermocouple unit stand-in reads TUSBS01TC_DATA, stubs/readings.csv unless it is set.
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a -s "-screen 0 1280x1024x24" bash "$0"; fi
dotnet build "$here/src/UnitTC.vbproj" -nologo -v q
export MONO_IOMAP=all TUSBS01TC_DATA="${TUSBS01TC_DATA:-$here/stubs/readings.csv}"
exec mono "$here/src/bin/Debug/net48/UnitTC.exe"
