#!/bin/bash
# Starts the program against the unit stand-in: builds everything, opens two socat pty pairs in
# run/ (usb-host/usb-unit for the FTD2XX.DLL stand-in, COM1/serial-unit for the serial link, COM1
# being the port name in the program's working directory), starts the unit stand-in on their unit
# ends, then the program under Mono. Arguments go to the unit stand-in (a=N b=N eq=N status=N;
# readings 1800, 900 and 1800 unless given).
# While it runs, lines written to run/unit.in change the unit's readings; run/unit.log shows what
# the unit received. What this started ends when the program exits.
set -e
cd "$(dirname "$0")"
ROOT=$PWD
./build.sh
APP=$ROOT/src/bin/Debug/net48
RUN=$ROOT/run
mkdir -p "$RUN"
cd "$RUN"
rm -f usb-host usb-unit COM1 serial-unit
socat pty,link=usb-host,raw,echo=0 pty,link=usb-unit,raw,echo=0 & USB_PAIR=$!
socat pty,link=COM1,raw,echo=0 pty,link=serial-unit,raw,echo=0 & SERIAL_PAIR=$!
trap 'kill $USB_PAIR $SERIAL_PAIR $UNIT 2>/dev/null' EXIT
while [ ! -e usb-unit ] || [ ! -e serial-unit ]; do sleep 0.1; done
[ -p unit.in ] || mkfifo unit.in
exec 3<>unit.in
mono "$ROOT/stubs/TachUnit/bin/Debug/net48/TachUnit.exe" usb-unit serial-unit "$APP/Database Files/Tachtrol30.db" unit.db a=1800 b=900 eq=1800 "$@" <&3 >unit.log 2>&1 & UNIT=$!
MONO_IOMAP=all TACH_USB_PORT=$RUN/usb-host LD_PRELOAD=$APP/libptyioctl.so mono "$APP/HostInterface.exe"
