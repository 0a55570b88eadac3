#!/bin/sh
# Builds PocketTerminal and starts it on the current display, with its stand-ins (see README).
set -eu
cd "$(dirname "$0")"
dotnet build src
export MONO_REGISTRY_PATH="${MONO_REGISTRY_PATH:-$HOME/.mono/registry}" MONO_IOMAP=all
stubs/device.sh
exec mono src/bin/Debug/net48/PocketTerminal.exe
