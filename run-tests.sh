#!/bin/bash
# Builds the three programs, their stand-ins and the tests into bin/, then runs the tests under a
# virtual X display of their own (xvfb-run).
set -e
cd "$(dirname "$0")"
dotnet build SWB.slnx -nologo -v q
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" \
  mono "$packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" bin/SWBTests.dll -noshadow "$@"
