#!/bin/bash
# Builds the program, the stand-ins and the tests, then runs the tests under Mono and Xvfb
# with a fresh user folder (registry and Downloads folder) for the run.
set -e
cd "$(dirname "$0")/.."
for p in stubs/chrome/chrome.vbproj stubs/ahis/AhisServer.vbproj tests/ChromeRecorder/ChromeRecorder.vbproj tests/EvteNor.Tests.vbproj; do
  dotnet build -nologo -v q "$p"
done
chmod +x tests/ChromeRecorder/bin/Debug/net48/chrome.exe
runner="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
export HOME="$(mktemp -d)"
xvfb-run -a mono "$runner" tests/bin/Debug/net48/EvteNor.Tests.dll "$@"
