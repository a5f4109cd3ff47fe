#!/usr/bin/env bash
# Starts the stand-in LED board (stubs/LedBoard) on the far end of a virtual serial cable: a socat
# pty whose end for the program is linked at $PORT (default /dev/ttyUSB0, where Mono lists serial
# ports), with the board's standard input and output on the other end. Writes the Mono user config
# that lets SerialPort open a pty. Stop it with: kill $(cat /tmp/ledboard.pid)
#   stubs/ledboard.sh [--width 64] [--height 16] [--addresses 1,2] [--log /tmp/ledboard.log]
set -eu
here=$(cd "$(dirname "$0")" && pwd)
PORT=${PORT:-/dev/ttyUSB0}
mkdir -p "$HOME/.mono"
[ -f "$HOME/.mono/config" ] || echo '<configuration><dllmap dll="MonoPosixHelper"><dllentry dll="libMonoPosixHelper.so" name="set_signal" target="abs"/></dllmap></configuration>' > "$HOME/.mono/config"
[ -f "$here/LedBoard/bin/LedBoard.exe" ] || dotnet build "$here/LedBoard/LedBoard.vbproj" -nologo -v q -o "$here/LedBoard/bin" >/dev/null
args=("$@"); [ ${#args[@]} -gt 0 ] || args=(--width 64 --height 16 --addresses 1,2 --log /tmp/ledboard.log)
# socat reads a comma as the start of an option, so the address list's commas are escaped.
socat pty,raw,echo=0,link="$PORT" EXEC:"mono $here/LedBoard/bin/LedBoard.exe ${args[*]//,/\\,}" &
echo $! > /tmp/ledboard.pid
for i in $(seq 50); do [ -e "$PORT" ] && break; sleep 0.1; done
[ -e "$PORT" ] || { echo "the virtual cable did not start" >&2; exit 1; }
echo "LED board stand-in on $PORT (pid $(cat /tmp/ledboard.pid))"
