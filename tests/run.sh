#!/usr/bin/env bash
# Builds the program, the stand-in board and the tests, and runs every test (NUnit under Mono,
# on a virtual display when none is set). Its last line reads "N passed, N failed".
set -eu
cd "$(dirname "$0")/.."
if [ -z "${DISPLAY:-}" ]; then
    exec xvfb-run -a -s "-screen 0 1280x800x24" bash "$0" "$@"
fi
bash stubs/board.sh build
dotnet build tests/SP40Program.Tests/SP40Program.Tests.vbproj -nologo -v q
out=tests/SP40Program.Tests/bin
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/nunit.consolerunner/3.16.3/tools/nunit3-console.exe
set +e
LD_PRELOAD=$PWD/stubs/bin/libptyioctl.so mono "$runner" "$out/Debug/net48/SP40Program.Tests.dll" \
    --work="$out" --noheader | tee "$out/nunit.log"
rc=${PIPESTATUS[0]}
grep -o 'Passed: [0-9]*, Failed: [0-9]*' "$out/nunit.log" | tail -1 | sed 's/Passed: \([0-9]*\), Failed: \([0-9]*\)/\1 passed, \2 failed/'
exit "$rc"
