#!/bin/bash
# Runs a command with the instrument stand-ins (stubs/Instruments) as its only serial ports:
#   /dev/ttyUSB0 EC-800, /dev/ttyUSB1 AE-366B, /dev/ttyUSB2 GR-405 (OEM), /dev/ttyUSB3 USG (standard).
# Each pair is a pseudo-terminal pair made by socat. The command runs in a private mount
# namespace whose /dev holds only what programs need and these four ports, so
# SerialPort.GetPortNames never lists the machine's own console. Needs root.
# Settings: AE366B_CARRIER="<MHz> <dBm>" (default "900 -30"), GR405_MODEL and USG_MODEL (default
# 0818). Each stand-in prints what it receives to $INSTRUMENT_LOGS/<name>.log (ec800, ae366b,
# gr405, usg); INSTRUMENT_LOGS is exported to the command.
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
exe=$root/stubs/Instruments/bin/Debug/net48/Instruments.exe
[ -f "$exe" ] || dotnet build "$root/stubs/Instruments" -v q -nologo >&2
work=$(mktemp -d)
export INSTRUMENT_LOGS=${INSTRUMENT_LOGS:-$work}
mkdir -p "$INSTRUMENT_LOGS"
pids=()
trap 'kill "${pids[@]}" 2>/dev/null; wait 2>/dev/null; rm -rf "$work"' EXIT

# Mono's SerialPort sets DTR/RTS when it opens a port, and a pseudo-terminal refuses that
# ioctl: a copy of Mono's config maps set_signal to isatty, which only checks the descriptor.
sed 's|^\(\s*\)\(<dllmap dll="MonoPosixHelper"\)|\1<dllmap dll="MonoPosixHelper"><dllentry dll="libc.so.6" name="set_signal" target="isatty"/></dllmap>\n\1\2|' \
    /etc/mono/config > "$work/mono.config"
export MONO_CONFIG=$work/mono.config

names=(ec800 ae366b gr405 usg)
settings=("" "${AE366B_CARRIER:-900 -30}" "${GR405_MODEL:-0818}" "${USG_MODEL:-0818}")
for i in 0 1 2 3; do
    socat pty,raw,echo=0,link="$work/port$i" pty,raw,echo=0,link="$work/instrument$i" &
    pids+=($!)
done
for i in 0 1 2 3; do
    while [ ! -e "$work/port$i" ] || [ ! -e "$work/instrument$i" ]; do sleep 0.1; done
    port[$i]=$(readlink -f "$work/port$i")
    # Holds the program's end open, so socat does not stop when the program closes the port.
    sleep infinity <>"${port[$i]}" &
    pids+=($!)
    mono "$exe" "${names[$i]}" "$(readlink -f "$work/instrument$i")" ${settings[$i]} >"$INSTRUMENT_LOGS/${names[$i]}.log" 2>&1 &
    pids+=($!)
done
for i in 0 1 2 3; do
    until grep -q '^ready' "$INSTRUMENT_LOGS/${names[$i]}.log"; do sleep 0.2; done
done

set +e
mkdir "$work/dev"
unshare -m bash -e -c '
    dev=$1; shift
    mount -t tmpfs devfs "$dev"
    for n in null zero full random urandom tty ptmx; do touch "$dev/$n"; mount --bind "/dev/$n" "$dev/$n"; done
    mkdir "$dev/pts" "$dev/shm"
    mount --rbind /dev/pts "$dev/pts"
    mount --rbind /dev/shm "$dev/shm"
    ln -s /proc/self/fd "$dev/fd"
    ports=("${@:1:4}"); shift 4
    # tmpfs lists the newest entry first: made in reverse, the ports list in order.
    for i in 3 2 1 0; do touch "$dev/ttyUSB$i"; mount --bind "${ports[$i]}" "$dev/ttyUSB$i"; done
    mount --rbind "$dev" /dev
    exec "$@"' with-instruments "$work/dev" "${port[@]}" "$@"
