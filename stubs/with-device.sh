#!/usr/bin/env bash
# Stand-in serial line to the I/O controller: socat links two pseudo-terminals, the device
# stand-in (stubs/device) opens one end, and the given command runs with the other end's name in
# ELVAFEN_PORT (set the Serial dialog to it) and what the device received logged to
# ELVAFEN_DEVICE_LOG. Mono's SerialPort.Open sets DTR with an ioctl that a pseudo-terminal
# refuses, so Mono runs with a copy of its config that maps that one call to a harmless one.
set -u
here="$(cd "$(dirname "$0")" && pwd)"
work="$(mktemp -d)"
export ELVAFEN_PORT="$work/port" ELVAFEN_DEVICE_LOG="$work/device.log"
sed '/<dllmap dll="MonoPosixHelper"/i <dllmap dll="MonoPosixHelper"><dllentry dll="libc.so.6" name="set_signal" target="getpid"/></dllmap>' \
  /etc/mono/config > "$work/config"
export MONO_CONFIG="$work/config" MONO_IOMAP=all
dotnet build "$here/device/Device.vbproj" -nologo -v q >/dev/null || exit 1
socat pty,raw,echo=0,link="$ELVAFEN_PORT" pty,raw,echo=0,link="$work/device" &
pids=$!
for _ in $(seq 50); do [ -e "$work/device" ] && [ -e "$ELVAFEN_PORT" ] && break; sleep 0.1; done
mono "$here/device/bin/Debug/net48/Device.exe" "$work/device" > "$ELVAFEN_DEVICE_LOG" &
pids="$pids $!"
trap 'kill $pids 2>/dev/null; rm -rf "$work"' EXIT
echo "Serial port for the program: $ELVAFEN_PORT"
"$@"
