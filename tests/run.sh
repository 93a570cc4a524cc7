#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono in a fresh machine registry
# (a new machine: the first start records the trial there). Run under an X display (xvfb-run -a).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build -nologo -v q DesktopSDF.Tests.vbproj
export MONO_REGISTRY_PATH=$(mktemp -d)
mkdir -p "$MONO_REGISTRY_PATH/LocalMachine/software/microsoft/windows/currentversion"
export MONO_IOMAP=all
cd bin/Debug/net48
mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" DesktopSDF.Tests.dll -noshadow -parallel none "$@"
