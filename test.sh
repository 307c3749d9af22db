#!/usr/bin/env bash
# Installs what is missing, builds the program, the stub web service and the tests, and runs the
# tests under Xvfb with xunit's console runner. Prints "N passed, N failed" and fails when a test does.
set -euo pipefail
cd "$(dirname "$0")"

packages="mono-complete libgdiplus xvfb xauth"
if ! dpkg -s $packages >/dev/null 2>&1; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $packages
fi

dotnet build stubs/TabsServer
dotnet build tests

runner="$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
status=0
xvfb-run -a timeout 900 mono "$runner" tests/bin/Debug/net48/CalriRo.Tests.dll | tee /tmp/calriro-tests.log || status=$?
awk -F'[:,] *' '/Total: /{ for (i = 1; i < NF; i++) { if ($i ~ /Total$/) t = $(i+1); if ($i ~ /Errors$/) e = $(i+1); if ($i ~ /Failed$/) f = $(i+1); if ($i ~ /Skipped$/) s = $(i+1) }
    printf "%d passed, %d failed\n", t - f - e - s, f + e }' /tmp/calriro-tests.log
exit $status
