#!/bin/bash
# The test command: builds the program, the server stand-in and the tests, then runs the tests
# under Mono in a virtual X display, with a fresh HOME (Mono keeps the registry and My Documents there).
set -e
cd "$(dirname "$0")/.."
dotnet build tests/tests.vbproj -nologo -v q
runner=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/nunit.consolerunner/3.16.3/tools/nunit3-console.exe)
export HOME=$(mktemp -d) MONO_IOMAP=all LANG=C.UTF-8
xvfb-run -a -s "-screen 0 1280x900x24" mono "$runner" tests/bin/Debug/net48/tests.dll --workers=0 --noresult "$@"
