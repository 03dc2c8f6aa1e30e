#!/usr/bin/env bash
# Builds fenviza and its tests and runs them, after installing and starting what they need.
# The program's per-user files (ApplicationData) go to a fresh folder.
set -e
cd "$(dirname "$0")/.."
source scripts/services.sh
export XDG_CONFIG_HOME=$(mktemp -d)
# Mono's file dialogs remember their last folder in ~/.mono/mwf_config; they start afresh, as on
# a new machine (a remembered folder that is gone leaves the dialog unable to open a file).
rm -f "$HOME/.mono/mwf_config"
dotnet test tests/fenviza.Tests.vbproj -nologo
