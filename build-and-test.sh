#!/bin/bash
# Builds both programs, the stand-ins in stubs/ and the tests, then runs every test under Mono.
# Forms need an X display: give one in DISPLAY (e.g. Xvfb :99) before running this.
set -e
cd "$(dirname "$0")"
export MONO_IOMAP=all LANG=en_US.UTF-8
dotnet build NorriBex.sln
XUNIT="mono $HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
PROGRAM="-class NorriBex.Tests.SessionTests -class NorriBex.Tests.UtilitiesTests"
# The tests that run NorriBex from its Sub Main, on a UI thread of its own, get a process of their
# own: libgdiplus breaks when two threads draw at once.
$XUNIT tests/NorriBex.Tests/bin/Debug/NorriBex.Tests.dll -parallel none $PROGRAM
# Exit ends the program, so its test runs alone.
$XUNIT tests/NorriBex.Tests/bin/Debug/NorriBex.Tests.dll -parallel none -class NorriBex.Tests.ExitTests
$XUNIT tests/AutoUpdate.Tests/bin/Debug/AutoUpdate.Tests.dll tests/NorriBex.Tests/bin/Debug/NorriBex.Tests.dll \
  -parallel none ${PROGRAM//-class/-noclass} -noclass NorriBex.Tests.ExitTests
