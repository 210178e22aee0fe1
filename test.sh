#!/usr/bin/env bash
# Builds everything (the stand-ins, both programs, libCoreDll.so and the tests) and runs the tests
# under Mono, with a virtual display when there is none.
set -eo pipefail
cd "$(dirname "$0")"
dotnet build tests/Tests.vbproj -c Release
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
run=(mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Release/net48/Tests.dll -noshadow)
# A virtual display where there is none, with a window manager: Mono activates forms through one.
[ -n "${DISPLAY:-}" ] || run=(xvfb-run -a -s "-screen 0 480x640x24" bash -c 'matchbox-window-manager -use_titlebar no & exec "$@"' - "${run[@]}")
MONO_IOMAP=all "${run[@]}" | tee /tmp/pod-tests.log
grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*' /tmp/pod-tests.log | tail -1 |
  awk -F'[:,] *' '{ print $2 - $4 - $6 " passed, " $4 + $6 " failed" }'
