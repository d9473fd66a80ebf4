#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under mono. Needs an X display (DISPLAY),
# such as the Xvfb that .ci/run starts.
set -e
cd "$(dirname "$0")"
dotnet build AppTests.vbproj -nologo -v q
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
cd bin/Debug/net48
MONO_IOMAP=all mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" AppTests.dll -noshadow -parallel none "$@"
