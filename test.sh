#!/bin/sh
# Builds everything and runs the tests under Mono and Xvfb, with fresh registry folders and ports.
set -eu
cd "$(dirname "$0")"
dotnet build tests/PocketTerminal.Tests
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
work=$(mktemp -d)
trap 'kill $(cat "$work"/ports/*.pid) 2>/dev/null; rm -rf "$work"' EXIT
mkdir "$work/registry" "$work/home"
export MONO_REGISTRY_PATH="$work/registry" HOME="$work/home" MONO_IOMAP=all POCKETTERMINAL_PORTS="$work/ports"
stubs/device.sh "$POCKETTERMINAL_PORTS"
# -noreset: Xvfb may reset as a first client leaves, and Mono then cannot open the display.
# -noappdomain: Mono can hang unloading the tests' AppDomain after the last test.
timeout 600 xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" mono "$runner" tests/PocketTerminal.Tests/bin/Debug/net48/PocketTerminal.Tests.dll -noshadow -parallel none -noappdomain
