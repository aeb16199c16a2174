#!/bin/bash
# The test command: builds the program and its tests, then runs them under Xvfb and Mono with a
# fresh home folder, so that the program's settings and results start empty.
set -e
cd "$(dirname "$0")"
dotnet build -nologo -v q -clp:ErrorsOnly
RUNNER="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
# cups-pdf writes printed pages to the ~/PDF of the user's own home.
export PDF_DIR="$(getent passwd "$(id -un)" | cut -d: -f6)/PDF"
export HOME="$(mktemp -d)" MONO_IOMAP=all
set +e -o pipefail
timeout 1200 xvfb-run -a -s "-screen 0 1280x800x24" mono "$RUNNER" bin/Debug/net48/TorqueMeterTests.dll -parallel none -noshadow "$@" | tee "$HOME/xunit.out"
status=$?
# The plain closing line: N passed, N failed.
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$HOME/xunit.out" | tail -1 |
    awk '{ print "tests: " ($1 - $2 - $3 - $4) " passed, " ($2 + $3) " failed, " $4 " skipped" }'
exit $status
