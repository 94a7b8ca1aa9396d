#!/usr/bin/env bash
# Starts Evlevan under Mono with its stand-ins, in the current folder (its database bubu.sis, its
# log bubu.lg and, by default, the Bluetooth stand-in's phones folder are kept there).
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/src/Evlevan.vbproj" -nologo -v q
dotnet build "$here/stubs/SelreTixServer/SelreTixServer.vbproj" -nologo -v q
mono "$here/stubs/SelreTixServer/bin/Debug/net48/SelreTixServer.exe" SelreTixServer.log &
trap 'kill $!' EXIT
MONO_IOMAP=all mono "$here/src/bin/Debug/net48/Evlevan.exe"
