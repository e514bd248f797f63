#!/bin/bash
# Starts the program as its users run it, with the server stand-in (stubs/Servers) on 127.0.0.1:8765.
# The arguments go to the stand-in: --account USER:PASSWORD:BALANCE (repeatable), --news TEXT, --version VERSION.
set -e
cd "$(dirname "$0")"
dotnet build src/dorviza.vbproj -nologo -v q
dotnet build stubs/Servers/Servers.vbproj -nologo -v q
mono stubs/Servers/bin/Debug/net48/Servers.exe --out "$HOME/dorviza-servers" "$@" &
server=$!
trap 'kill $server' EXIT
export MONO_IOMAP=all LANG=C.UTF-8
mono src/bin/Debug/net48/dorviza.exe
