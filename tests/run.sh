#!/usr/bin/env bash
# Builds the plug-in, the stand-ins and the tests, then runs the tests under Mono (with Xvfb
# when no display is set).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/STRUCTURA.Tests.vbproj -nologo -v q
RUNNER="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then XVFB="xvfb-run -a"; else XVFB=""; fi
timeout 1800 $XVFB mono "$RUNNER" tests/bin/Debug/net48/STRUCTURA.Tests.dll -parallel none -noshadow "$@"
