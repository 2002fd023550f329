#!/usr/bin/env bash
# Builds PELTANO and its tests, starts the local servers, runs the NUnit tests under Mono.
set -euo pipefail
cd "$(dirname "$0")"
./start.sh --no-run
dotnet build tests/PELTANO.Tests/PELTANO.Tests.vbproj -nologo -v q
APP=$PWD/tests/PELTANO.Tests/bin/Debug
for f in NAB01.exe NAC01.exe NAC41.exe NSA01 NKA01; do cp -r "stubs/programs/bin/$f" "$APP/"; done
cd "$APP"
export MONO_IOMAP=all LC_ALL=ja_JP.SJIS
set +e
OUT=$(mktemp)
xvfb-run -a mono ~/.nuget/packages/nunit.consolerunner/3.16.3/tools/nunit3-console.exe PELTANO.Tests.dll --noresult --labels=Before "$@" | tee "$OUT"
rc=${PIPESTATUS[0]}
sed -n 's/.*Test Count: [0-9]*, Passed: \([0-9]*\), Failed: \([0-9]*\).*/\1 passed, \2 failed/p' "$OUT"
exit "$rc"
