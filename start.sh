#!/usr/bin/env bash
# Builds and starts the program, with the stand-in version server of stubs/ answering its update check
# (through http_proxy). Needs an X display: on a headless machine, xvfb-run -a bash start.sh
set -eu
cd "$(dirname "$0")"
dotnet build src/checkers.vbproj -nologo -v q
dotnet build stubs/VersionServer.vbproj -nologo -v q
mono stubs/bin/Debug/net48/VersionServer.exe stubs/www 18080 &
trap "kill $!" EXIT
until (exec 3<>/dev/tcp/127.0.0.1/18080) 2>/dev/null; do sleep 0.2; done
http_proxy=http://127.0.0.1:18080 MONO_IOMAP=all mono src/bin/Debug/net48/checkers.exe
