#!/usr/bin/env bash
# The README's test command: installs the Debian packages that are missing, builds, and runs the
# tests under Mono on a virtual display.
set -eu
cd "$(dirname "$0")/.."
need=""
for p in mono-complete xvfb xauth socat; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
export MONO_IOMAP=all
xvfb-run -a -s "-screen 0 1024x768x24" bash stubs/with-device.sh dotnet test tests/ElvaFen.Tests.vbproj "$@"
