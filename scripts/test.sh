#!/usr/bin/env bash
# Builds fenviza and its tests and runs them, after installing and starting what they need.
# The program's per-user files (ApplicationData) go to a fresh folder.
set -e
cd "$(dirname "$0")/.."
source scripts/services.sh
export XDG_CONFIG_HOME=$(mktemp -d)
dotnet test tests/fenviza.Tests.vbproj -nologo
