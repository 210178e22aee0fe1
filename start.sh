#!/usr/bin/env bash
# Starts ProofOfDelivery (or the program named, e.g. SoftwareUpdate) as on a handheld, after the
# build (test.sh). As root it first sets up what every device has: the registry key
# HKLM\Software\Apps, which the start checks for, the folder \Temp, and \windows\wceload.exe,
# the CAB installer (stubs/wceload). Where there is no display it runs on a virtual one of the
# handheld's size, with a window manager: Mono activates forms through one.
set -e
here=$(cd "$(dirname "$0")" && pwd)
mkdir -p /etc/mono/registry/LocalMachine/software/apps /Temp
install -D -m 755 "$here/stubs/wceload/wceload" /windows/wceload.exe
cd "$here/ProofOfDelivery/src/bin/Release/net48"
export MONO_IOMAP=all
run=(mono "${1:-ProofOfDelivery}.exe")
[ -n "${DISPLAY:-}" ] || run=(xvfb-run -a -s "-screen 0 240x320x24" bash -c 'matchbox-window-manager -use_titlebar no & exec "$@"' - "${run[@]}")
exec "${run[@]}"
