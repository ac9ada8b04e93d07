#!/bin/bash
# Builds and starts EvteNor under Mono beside the stand-ins of stubs/:
# the AHIS server stand-in on 127.0.0.1:${AHIS_PORT:-18080} serving the karte files of run/karte,
# and the Google Chrome stand-in, copied as chrome.exe into the working folder run/.
# The program's user folder is run/home (its Downloads folder is run/home/Downloads); needs a display.
set -e
cd "$(dirname "$0")"
for p in src/EvteNor.vbproj stubs/chrome/chrome.vbproj stubs/ahis/AhisServer.vbproj; do
  dotnet build -nologo -v q "$p" >/dev/null
done
mkdir -p run/home run/karte
cp stubs/chrome/bin/Debug/net48/chrome.exe run/
mono stubs/ahis/bin/Debug/net48/AhisServer.exe "${AHIS_PORT:-18080}" run/karte "${AHIS_COMPID:-1001}" "${AHIS_USERID:-2001}" &
trap 'kill $!' EXIT
cd run
HOME="$PWD/home" mono ../src/bin/Debug/net48/EvteNor.exe
