#!/usr/bin/env bash
# Builds everything, starts the database stand-in, runs the tests under Xvfb and stops what it started.
set -eo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build HotelSystem.sln -nologo -v q -clp:ErrorsOnly
bash scripts/db.sh start
trap 'bash scripts/db.sh stop' EXIT
set +e
xvfb-run -a dotnet test tests/HotelSystem.Tests/HotelSystem.Tests.vbproj --no-build -nologo "$@" 2>&1 | tee .db/test.log
rc=${PIPESTATUS[0]}
set -e
passed=$(grep -oE 'Passed: +[0-9]+' .db/test.log | grep -oE '[0-9]+' | tail -1)
failed=$(grep -oE 'Failed: +[0-9]+' .db/test.log | grep -oE '[0-9]+' | tail -1)
echo "${passed:-0} passed, ${failed:-0} failed"
exit $rc
