#!/bin/sh
# Builds PocketTerminal and starts it on the current display, with its stand-ins (see README).
set -eu
cd "$(dirname "$0")"
dotnet build src
export MONO_REGISTRY_PATH="${MONO_REGISTRY_PATH:-$HOME/.mono/registry}" MONO_IOMAP=all
export FONTCONFIG_FILE="$PWD/stubs/fonts.conf"
export POCKETTERMINAL_PORTS=/tmp/PocketTerminal
stubs/device.sh "$POCKETTERMINAL_PORTS"
exec mono src/bin/Debug/net48/PocketTerminal.exe
