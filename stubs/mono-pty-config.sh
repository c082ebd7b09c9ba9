#!/usr/bin/env bash
# Writes the Mono configuration that lets the program open a pseudo-terminal as a serial port to
# stubs/EcoUnit/bin/mono-pty.config. Mono's SerialPort.Open fails on a pty with "Inappropriate
# ioctl for device", since a pty has no modem lines for DTR/RTS: this is /etc/mono/config with
# MonoPosixHelper's set_signal mapped to a libc call that does nothing and succeeds. Mono looks
# the map up newest entry first, so that entry goes before MonoPosixHelper's own line.
set -eu
here=$(cd "$(dirname "$0")" && pwd)
mkdir -p "$here/EcoUnit/bin"
sed 's#^\(\s*\)\(<dllmap dll="MonoPosixHelper" \)#\1<dllmap dll="MonoPosixHelper"><dllentry dll="libc.so.6" name="set_signal" target="sched_yield"/></dllmap>\n\1\2#' \
  /etc/mono/config > "$here/EcoUnit/bin/mono-pty.config"
