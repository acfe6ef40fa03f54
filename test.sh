#!/usr/bin/env bash
# Builds the program and its tests and runs the tests on the test database under Xvfb, one at a
# time; prints the counts and fails when a test fails. Takes xunit console options, as -method.
set -euo pipefail
cd "$(dirname "$0")"
bash setup.sh
dotnet build tests/tests.vbproj -nologo -v q -clp:ErrorsOnly
out=tests/bin/Debug/net48
home=$(mktemp -d)
rc=0
HOME="$home" xvfb-run -a mono "$out/xunit.console.exe" "$out/tests.dll" -noappdomain -parallel none \
  -xml "$home/results.xml" "$@" || rc=$?
grep -o 'total="[0-9]*" passed="[0-9]*" failed="[0-9]*"' "$home/results.xml" | head -1 || true
exit $rc
