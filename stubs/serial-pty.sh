#!/usr/bin/env bash
# Stand-in for the XBee coordinator and the wired MCU device: a pty pair (socat) whose program end
# is linked as a serial port name (/dev/ttyUSB0 by default) that SerialPort.GetPortNames lists,
# and whose other end this script writes into. It also builds ptyshim.so, the LD_PRELOAD shim
# that lets Mono open a pty as a serial port.
#   serial-pty.sh start [PORT]                       make the pair; prints how to start the program
#   serial-pty.sh xbee [PORT] SERIAL AD0 AD1 AD2 AD3 [COUNT [SECONDS]]
#                                                    write COUNT ZigBee IO sample frames (0x92) of
#                                                    end device SERIAL (8 hex digits) with the four
#                                                    AD counts (hex), SECONDS apart
#   serial-pty.sh text [PORT] LINE                   write LINE and CR LF
#   serial-pty.sh stop [PORT]
set -eu
here=$(cd "$(dirname "$0")" && pwd)
cmd=${1:?usage: see the top of $0}; shift
port=/dev/ttyUSB0
if [[ ${1:-} == /dev/* ]]; then port=$1; shift; fi
dev=/tmp/slip21-$(basename "$port")
shim=/tmp/slip21-ptyshim.so

case $cmd in
start)
    [ -f "$shim" ] || gcc -shared -fPIC -O2 -o "$shim" "$here/ptyshim.c" -ldl
    socat pty,raw,echo=0,link="$port" pty,raw,echo=0,link="$dev" > /dev/null 2>&1 &
    echo $! > "$dev.pid"
    for _ in $(seq 50); do [ -e "$port" ] && [ -e "$dev" ] && break; sleep 0.1; done
    echo "port $port ready; start the program with LD_PRELOAD=$shim"
    ;;
xbee)
    serial=$1 ad0=$2 ad1=$3 ad2=$4 ad3=$5 count=${6:-1} seconds=${7:-1}
    hex="92 00 13 A2 00 ${serial:0:2} ${serial:2:2} ${serial:4:2} ${serial:6:2} FF FE 41 01 00 00 0F"
    for ad in $ad0 $ad1 $ad2 $ad3; do ad=$(printf %04X $((16#$ad))); hex+=" ${ad:0:2} ${ad:2:2}"; done
    sum=0; for b in $hex; do sum=$((sum + 16#$b)); done
    frame="7E 00 18 $hex $(printf %02X $((255 - (sum & 255))))"
    for ((i = 1; i <= count; i++)); do
        printf "$(printf '\\x%s' $frame)" > "$dev"
        echo "$frame"
        if ((i < count)); then sleep "$seconds"; fi
    done
    ;;
text)
    printf '%s\r\n' "$1" > "$dev"
    ;;
stop)
    kill "$(cat "$dev.pid")" 2>/dev/null || true
    rm -f "$dev.pid"
    ;;
esac
