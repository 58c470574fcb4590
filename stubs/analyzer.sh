#!/usr/bin/env bash
# Starts the analyzer stand-in (AnalyzerStandIn.vb) on a pty linked at /dev/ttyUSB0, and builds
# the serial-driver stand-in bin/serialshim.so that the program runs with, preloaded. A carrier
# frequency in MHz may be given. An earlier stand-in started here is stopped first.
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/AnalyzerStandIn.vbproj" -o "$here/bin" -nologo -v q
gcc -shared -fPIC -O2 -o "$here/bin/serialshim.so" "$here/serialshim.c" -ldl
if [ -f "$here/bin/socat.pid" ]; then kill "$(cat "$here/bin/socat.pid")" 2>/dev/null || true; fi
for i in $(seq 50); do [ -e /dev/ttyUSB0 ] && sleep 0.1; done
if [ -e /dev/ttyUSB0 ]; then echo "/dev/ttyUSB0 is held by another stand-in" >&2; exit 1; fi
socat pty,link=/dev/ttyUSB0,raw,echo=0,ignoreeof EXEC:"mono $here/bin/AnalyzerStandIn.exe${1:+ $1}" </dev/null >/dev/null 2>&1 &
echo $! > "$here/bin/socat.pid"
for i in $(seq 100); do [ -e /dev/ttyUSB0 ] || sleep 0.1; done
[ -e /dev/ttyUSB0 ]
