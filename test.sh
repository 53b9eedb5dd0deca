#!/bin/bash
# Builds everything, serves the site on the tests' own rows (tests/Sample.Tests/TestData.sql)
# as start.sh does, and runs all the tests.
set -e
cd "$(dirname "$0")"
dotnet build tests/App.Tests -nologo -v q
dotnet build tests/Sample.Tests -nologo -v q
./start.sh tests/Sample.Tests/TestData.sql &
trap "kill $!" EXIT
for i in $(seq 60); do
	curl -sf -o /dev/null http://127.0.0.1:8080/ParamErr.htm && break
	sleep 1
done
dotnet test tests/App.Tests --no-build
dotnet test tests/Sample.Tests --no-build
