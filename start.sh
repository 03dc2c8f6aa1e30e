#!/usr/bin/env bash
# Builds fenviza and starts it: installs and starts what it needs (scripts/services.sh), then
# runs the program under Mono, on Xvfb where there is no display.
set -e
cd "$(dirname "$0")"
source scripts/services.sh
dotnet build src/fenviza.vbproj -c Release -nologo -v q
exec mono src/bin/Release/net48/fenviza.exe
