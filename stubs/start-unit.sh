#!/usr/bin/env bash
# Starts the ECO unit stand-in (EcoUnit/) on a pseudo-terminal, in the background, and writes the
# Mono configuration that lets the program open a pty: Mono's SerialPort.Open fails there with
# "Inappropriate ioctl for device", since a pty has no modem lines for DTR/RTS. The configuration
# is /etc/mono/config with MonoPosixHelper's set_signal mapped to a libc call that does nothing and
# succeeds.
#   stubs/start-unit.sh IMAGE [PORT]      (PORT defaults to /dev/ttyUSB0)
# then: MONO_CONFIG=stubs/EcoUnit/bin/mono-pty.config mono src/bin/Debug/net48/comsolnonorecedsm.exe
set -eu
here=$(cd "$(dirname "$0")" && pwd)
image=$(realpath -m "$1")
port=${2:-/dev/ttyUSB0}

mkdir -p "$here/EcoUnit/bin"
# Mono looks the map up newest entry first, so this entry goes before MonoPosixHelper's own line.
sed 's#^\(\s*\)\(<dllmap dll="MonoPosixHelper" \)#\1<dllmap dll="MonoPosixHelper"><dllentry dll="libc.so.6" name="set_signal" target="sched_yield"/></dllmap>\n\1\2#' \
  /etc/mono/config > "$here/EcoUnit/bin/mono-pty.config"

[ -f "$here/EcoUnit/bin/Debug/net48/EcoUnit.exe" ] || dotnet build "$here/EcoUnit" >/dev/null
socat pty,raw,echo=0,link="$port" EXEC:"mono $here/EcoUnit/bin/Debug/net48/EcoUnit.exe $image" &
for _ in $(seq 50); do [ -e "$port" ] && break; sleep 0.1; done
echo "ECO unit stand-in on $port (socat pid $!)"
