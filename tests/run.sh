#!/usr/bin/env bash
# Builds the whole solution and runs the tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build Solucion.sln -nologo -v q -clp:ErrorsOnly
packages="${NUGET_PACKAGES:-$HOME/.nuget/packages}"
export MONO_IOMAP=all
xvfb-run -a -n $((RANDOM % 400 + 100)) -s "-screen 0 1280x1024x24" mono "$packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" tests/bin/Debug/net48/Tests.dll -noshadow -parallel none
