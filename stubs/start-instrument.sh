#!/usr/bin/env bash
# Starts the instrument stand-in (Instrument/Instrument.vb, a simulated generator) behind a pseudo
# serial port: builds it and ttyshim.so (see ttyshim.c) when needed, runs
# socat pty,link=<port>,raw,echo=0 EXEC:"mono Instrument.exe" in the background and prints the
# port path. The port is the first argument, or stubs/tmp/ttyAFG; --build only builds. Open the port with
# LD_PRELOAD=<this folder>/tmp/ttyshim.so, so that Mono's SerialPort accepts the pseudo-terminal.
# The stand-in's refusals go to tmp/<port name>.err; AFG_STANDIN_LOG, when set, names a file that
# gets every line it receives.
set -e
here=$(cd "$(dirname "$0")" && pwd)
port=${1:-$here/tmp/ttyAFG}
exe=$here/tmp/instrument/Instrument.exe
mkdir -p "$here/tmp"
if [ ! -f "$exe" ] || [ "$here/Instrument/Instrument.vb" -nt "$exe" ]; then
    dotnet build "$here/Instrument" -nologo -v q -o "$here/tmp/instrument" >&2
fi
if [ ! -f "$here/tmp/ttyshim.so" ] || [ "$here/ttyshim.c" -nt "$here/tmp/ttyshim.so" ]; then
    gcc -shared -fPIC -O2 -o "$here/tmp/ttyshim.so" "$here/ttyshim.c" -ldl
fi
[ "$port" = --build ] && exit 0
rm -f "$port"
socat pty,link="$port",raw,echo=0 EXEC:"mono $exe" 2>"$here/tmp/$(basename "$port").err" </dev/null >/dev/null &
for _ in $(seq 50); do
    [ -e "$port" ] && break
    sleep 0.1
done
[ -e "$port" ] || { echo "the stand-in did not start" >&2; exit 1; }
# Ready once it answers.
exec 3<>"$port"
printf '*IDN?\r\n' >&3
IFS= read -r -t 20 answer <&3 || { echo "the stand-in did not answer" >&2; exit 1; }
exec 3>&-
echo "$port"
