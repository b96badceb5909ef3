#!/bin/bash
# baslat.sh - starts Limnigraf2007 on Linux with its stand-ins (none of them is part of the program):
#   - the recorder stand-in stubs/Kaydedici on the far end of a socat pseudo-terminal pair whose
#     program end is linked as /dev/ttyUSB0 (a name Mono's SerialPort.GetPortNames lists), as a
#     plain recorder ("seri") or behind an emulated GSM modem ("modem");
#   - a second recorder stand-in as a GPRS station on TCP 127.0.0.1:80 for ADSLModem;
#   - stubs/shim (LD_PRELOAD) and stubs/kabuk/xdg-open -> stubs/goruntule, the stand-ins for what
#     Windows gives: modem lines on the serial port and opening documents.
# When the program exits, socat and the stand-ins started here are stopped.
#
# Usage: stubs/baslat.sh [seri|modem] [--program-yok]
#   --program-yok   start only socat and the stand-ins and wait (Ctrl-C stops them)
# Environment (all optional):
#   LIMNIGRAF_PORT=/dev/ttyUSB0          the program's end of the pty pair
#   LIMNIGRAF_KAYDEDICI_UCU=/tmp/limnigraf-kaydedici   the stand-in's end
#   LIMNIGRAF_TCP_ADRES=127.0.0.1  LIMNIGRAF_TCP_PORT=80   the GPRS station
#   LIMNIGRAF_PIN=1234                   the SIM PIN in modem mode
#   LIMNIGRAF_ALARM_DOSYASI=/tmp/limnigraf-alarm   create it (letters H/L/R/B) to raise an alarm
#   LIMNIGRAF_KAYDEDICI_SECENEK="..."    more options for both stand-ins (see Kaydedici/Program.vb)
#   LIMNIGRAF_CALISMA=/tmp/limnigraf-calisma   the program's working folder
#   LIMNIGRAF_ACILAN=/tmp/limnigraf-acilan.log  the viewer's log of opened documents
#   LIMNIGRAF_GUNLUK=/tmp/limnigraf-stublar     folder for the stand-ins' logs
set -u

KOK=$(cd "$(dirname "$0")/.." && pwd)
STUBS=$KOK/stubs
KIP=${1:-seri}
PROGRAM_YOK=0
[ "${2:-}" = "--program-yok" ] && PROGRAM_YOK=1
case "$KIP" in
    seri|modem) ;;
    *) echo "usage: $0 [seri|modem] [--program-yok]" >&2; exit 2 ;;
esac

PORT_ADI=${LIMNIGRAF_PORT:-/dev/ttyUSB0}
UC=${LIMNIGRAF_KAYDEDICI_UCU:-/tmp/limnigraf-kaydedici}
TCP_ADRES=${LIMNIGRAF_TCP_ADRES:-127.0.0.1}
TCP_PORT=${LIMNIGRAF_TCP_PORT:-80}
PIN=${LIMNIGRAF_PIN:-1234}
ALARM_DOSYASI=${LIMNIGRAF_ALARM_DOSYASI:-/tmp/limnigraf-alarm}
SECENEK=${LIMNIGRAF_KAYDEDICI_SECENEK:-}
CALISMA=${LIMNIGRAF_CALISMA:-/tmp/limnigraf-calisma}
export LIMNIGRAF_ACILAN=${LIMNIGRAF_ACILAN:-/tmp/limnigraf-acilan.log}
GUNLUK=${LIMNIGRAF_GUNLUK:-/tmp/limnigraf-stublar}
mkdir -p "$CALISMA" "$GUNLUK"

# ---- build ----
dotnet build "$KOK/002_Limnigraf2007/src/Limnigraf2007.vbproj" -c Release -nologo -v q \
    || echo "baslat.sh: the program did not build" >&2
dotnet build "$STUBS/Kaydedici/Kaydedici.vbproj" -c Release -nologo -v q || exit 1
gcc -shared -fPIC -O2 -o "$STUBS/shim/shim.so" "$STUBS/shim/shim.c" -ldl || exit 1
KAYDEDICI=$STUBS/Kaydedici/bin/Release/net48/Kaydedici.exe
PROGRAM=$KOK/002_Limnigraf2007/src/bin/Release/net48/Limnigraf2007.exe

# ---- clean-up of what this script started (by process id) ----
PIDLER=()
temizle() {
    for pid in "${PIDLER[@]}"; do
        kill "$pid" 2>/dev/null
    done
    wait 2>/dev/null
}
trap temizle EXIT
trap 'exit 130' INT TERM

# ---- the pty pair ----
socat -d -d "pty,raw,echo=0,link=$PORT_ADI" "pty,raw,echo=0,link=$UC" 2>"$GUNLUK/socat.log" &
PIDLER+=($!)
for _ in $(seq 50); do
    [ -e "$PORT_ADI" ] && [ -e "$UC" ] && break
    sleep 0.1
done
if [ ! -e "$PORT_ADI" ] || [ ! -e "$UC" ]; then
    echo "baslat.sh: socat did not make $PORT_ADI and $UC (see $GUNLUK/socat.log)" >&2
    exit 1
fi

# ---- the recorder stand-ins ----
# shellcheck disable=SC2086
if [ "$KIP" = modem ]; then
    mono "$KAYDEDICI" modem "$UC" --pin "$PIN" --alarm-dosyasi "$ALARM_DOSYASI" $SECENEK 2>"$GUNLUK/kaydedici-$KIP.log" &
else
    mono "$KAYDEDICI" seri "$UC" --alarm-dosyasi "$ALARM_DOSYASI" $SECENEK 2>"$GUNLUK/kaydedici-$KIP.log" &
fi
PIDLER+=($!)
# shellcheck disable=SC2086
mono "$KAYDEDICI" tcp --adres "$TCP_ADRES" --port "$TCP_PORT" $SECENEK 2>"$GUNLUK/kaydedici-tcp.log" &
PIDLER+=($!)
echo "baslat.sh: recorder ($KIP) on $PORT_ADI, GPRS station on $TCP_ADRES:$TCP_PORT; logs in $GUNLUK" >&2

if [ $PROGRAM_YOK = 1 ]; then
    wait "${PIDLER[0]}"
    exit 0
fi

# ---- the program ----
if [ ! -f "$PROGRAM" ]; then
    echo "baslat.sh: $PROGRAM is missing (build failed)" >&2
    exit 1
fi
cd "$CALISMA" || exit 1
CALISTIR=(mono "$PROGRAM")
if [ -z "${DISPLAY:-}" ]; then
    CALISTIR=(xvfb-run -a "${CALISTIR[@]}")
fi
LD_PRELOAD="$STUBS/shim/shim.so${LD_PRELOAD:+:$LD_PRELOAD}" PATH="$STUBS/kabuk:$PATH" "${CALISTIR[@]}"
