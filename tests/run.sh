#!/bin/bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono and Xvfb.
set -e
cd "$(dirname "$0")/.."
dotnet build stubs/WebStub/WebStub.vbproj -nologo -v q
dotnet build tests/BraveLin.Tests.vbproj -nologo -v q
bash stubs/cert.sh
cd tests/bin/Debug/net48
set +e
MONO_IOMAP=all xvfb-run -a mono xunit.console.exe BraveLin.Tests.dll -noappdomain -parallel none | tee /tmp/bravelin-tests.log
rc=${PIPESTATUS[0]}
awk '/Total:/ {gsub(",", ""); print "tests: " $3-$5-$7-$9 " passed, " $5+$7 " failed"}' /tmp/bravelin-tests.log
exit $rc
