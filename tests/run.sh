#!/bin/sh
# Builds the program, its stand-ins and the tests, then runs the tests under Mono in a virtual
# display, with a home folder of their own (the program writes to Documents).
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
make -C "$top/stubs"
dotnet build -nologo -clp:ErrorsOnly "$top/tests/bq76940.Tests"
cd "$top/tests/bq76940.Tests/bin/Debug/net48"
HOME=$(mktemp -d) MONO_IOMAP=all PATH="$top/stubs:$PATH" xvfb-run -a mono xunit.console.exe bq76940.Tests.dll -noappdomain
