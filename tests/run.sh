#!/bin/bash
# Builds the program and its tests, then runs the tests under Mono on a virtual X display.
set -e
cd "$(dirname "$0")"
dotnet build FeWoPlaner.Tests.vbproj -v q -nologo
cd bin/Debug/net48
LANG=de_DE.UTF-8 MONO_IOMAP=all timeout 2400 xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe FeWoPlaner.Tests.exe -noappdomain -parallel none "$@"
