#!/bin/bash
# Builds the game and its tests, then runs the tests under Mono in a virtual X display.
set -e
cd "$(dirname "$0")/.."
dotnet build tests/ConnectTheDots.Tests -nologo -v q -clp:ErrorsOnly
cd tests/ConnectTheDots.Tests/bin/Debug/net48
MONO_IOMAP=all xvfb-run -a mono xunit.console.exe ConnectTheDots.Tests.dll -noshadow -noappdomain -parallel none
