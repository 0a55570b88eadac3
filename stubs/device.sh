#!/bin/sh
# Stand-in for the Pocket PC's serial ports and the registry data that describes them.
# Usage: stubs/device.sh [folder]   (folder defaults to /tmp/PocketTerminal)
# - Starts a socat pseudo-terminal pair per port, unless one runs already: the program's ends are
#   <folder>/COM1 (a serial cable) and <folder>/COM2 (Bluetooth), the device ends, where a user or
#   a test types to the program and reads what it sends, <folder>/COM1-device and <folder>/COM2-device.
#   The program finds the folder in $POCKETTERMINAL_PORTS, so set it to the folder given here.
# - Puts the ports' driver keys and the owner's name into Mono's registry folders (LocalMachine under
#   $MONO_REGISTRY_PATH, CurrentUser under $HOME/.mono/registry) where they are not yet, leaving
#   the program's saved settings alone.
set -eu
dir=${1:-/tmp/PocketTerminal}
: "${MONO_REGISTRY_PATH:?set MONO_REGISTRY_PATH to the LocalMachine registry folder}"
mkdir -p "$dir"

for port in COM1 COM2; do
    if [ ! -e "$dir/$port" ]; then
        rm -f "$dir/$port" "$dir/$port-device"
        socat "pty,link=$dir/$port,raw,echo=0" "pty,link=$dir/$port-device,raw,echo=0" \
            </dev/null >/dev/null 2>"$dir/$port.log" &
        echo $! > "$dir/$port.pid"
    fi
done

# key folder, then "name type value" lines; Mono keeps key names in lower case.
key() {
    folder=$1
    shift
    [ -e "$folder/values.xml" ] && return
    mkdir -p "$folder"
    {
        echo "<values>"
        for value in "$@"; do
            echo "$value" | sed 's|^\([^ ]*\) \([^ ]*\) \(.*\)$|<value name="\1" type="\2">\3</value>|'
        done
        echo "</values>"
    } > "$folder/values.xml"
}
machine=$MONO_REGISTRY_PATH/LocalMachine
key "$machine/drivers/active/01" "Name string COM1:" 'Key string Drivers\BuiltIn\Serial'
key "$machine/drivers/active/02" "Name string COM2:" 'Key string Drivers\BuiltIn\BtSerial'
key "$machine/drivers/builtin/serial" "Prefix string COM" "FriendlyName string Serial Cable on COM1:" "Order int 0"
key "$machine/drivers/builtin/btserial" "Prefix string COM" "FriendlyName string Bluetooth Serial Port" "Order int 1"
owner=$({ printf 'Pocket PC Owner' | iconv -f UTF-8 -t UTF-16LE; head -c 72 /dev/zero; } | head -c 72 | base64 -w0)
key "$HOME/.mono/registry/CurrentUser/controlpanel/owner" "Owner bytearray $owner"

for port in COM1 COM2; do
    while [ ! -e "$dir/$port-device" ]; do sleep 0.1; done
done
