#!/usr/bin/env bash
# Starts the ECO unit stand-in (EcoUnit/) on a pseudo-terminal, in the background, and writes the
# Mono configuration that the program needs to open it (mono-pty-config.sh).
#   stubs/start-unit.sh IMAGE [PORT]      (PORT defaults to /dev/ttyUSB0)
# then: MONO_CONFIG=stubs/EcoUnit/bin/mono-pty.config mono src/bin/Debug/net48/comsolnonorecedsm.exe
set -eu
here=$(cd "$(dirname "$0")" && pwd)
image=$(realpath -m "$1")
port=${2:-/dev/ttyUSB0}

bash "$here/mono-pty-config.sh"
[ -f "$here/EcoUnit/bin/Debug/net48/EcoUnit.exe" ] || dotnet build "$here/EcoUnit" >/dev/null
socat pty,raw,echo=0,link="$port" EXEC:"mono $here/EcoUnit/bin/Debug/net48/EcoUnit.exe $image" &
for _ in $(seq 50); do [ -e "$port" ] && break; sleep 0.1; done
echo "ECO unit stand-in on $port (socat pid $!)"
