#!/usr/bin/env bash
# Part of the shaker stand-in's serial line, not the device: runs a command whose Mono SerialPort
# opens a pty in place of a real port. Mono's SerialPort.Open sets DTR and RTS with an ioctl that a
# pty lacks; MONO_CONFIG points Mono at a copy of /etc/mono/config, made here, whose first
# MonoPosixHelper entry maps set_signal to libc's isatty, so that the open succeeds.
# With --device first, socat puts the stand-in (stubs/ShakerStandIn, built) on /dev/ttyUSB0 for as
# long as the command runs.
set -u
here=$(cd "$(dirname "$0")" && pwd)
cfg=$(mktemp)
sed '/<dllmap dll="MonoPosixHelper"/i <dllmap dll="MonoPosixHelper"><dllentry dll="libc.so.6" name="set_signal" target="isatty"/></dllmap>' /etc/mono/config > "$cfg"
trap 'rm -f "$cfg"; [ -z "${device:-}" ] || kill "$device"' EXIT
if [ "${1:-}" = --device ]; then
  shift
  socat pty,raw,echo=0,link=/dev/ttyUSB0 EXEC:"mono $here/ShakerStandIn/bin/Debug/net48/ShakerStandIn.exe" & device=$!
  for _ in $(seq 50); do [ -e /dev/ttyUSB0 ] && break; sleep 0.1; done
fi
MONO_CONFIG=$cfg "$@"
