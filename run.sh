#!/bin/bash
# Builds the program, its tests and the stand-ins, starts the stand-in server (stubs/StubServer) on
# 127.0.0.1:8181 and, with http_proxy pointing at it, runs the program, or its tests with "test".
# The server is stopped when they end.
set -e
cd "$(dirname "$0")"
for p in stubs/StubServer tests; do dotnet build -nologo -v q $p; done
mono stubs/StubServer/bin/Debug/net48/StubServer.exe 8181 stubs/www & trap "kill $!" EXIT
export http_proxy=http://127.0.0.1:8181
for i in $(seq 20); do (echo > /dev/tcp/127.0.0.1/8181) 2>/dev/null && break; sleep 0.25; done
if [ "$1" = test ]; then
    mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Debug/net48/BBCLiveRadio.Tests.dll -noshadow
else
    mono src/bin/Debug/net48/BBCLiveRadio.exe
fi
