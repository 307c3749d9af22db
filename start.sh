#!/usr/bin/env bash
# Builds and starts the stub web service on http://127.0.0.1:8088, then the program; the stub
# stops when the program ends.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build stubs/TabsServer
dotnet build src
mono stubs/TabsServer/bin/Debug/net48/TabsServer.exe 8088 &
stub=$!
trap 'kill $stub' EXIT
mono src/bin/Debug/net48/CalriRo.exe
