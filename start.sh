#!/usr/bin/env bash
# Builds ZALDERO and starts it in the working folder run/, with the serial link stand-ins:
# a socat pseudo-terminal pair (run/COM1 <-> run/device.tty) and the Modbus device on device.tty.
set -e
cd "$(dirname "$0")"
dotnet build src -nologo -v q
dotnet build stubs/Device -nologo -v q
mkdir -p run
cd run
socat pty,raw,echo=0,link=COM1 pty,raw,echo=0,link=device.tty &
link=$!
trap 'kill $link $device 2>/dev/null' EXIT
while [ ! -e device.tty ]; do sleep 0.1; done
mono ../stubs/Device/bin/Debug/net48/Device.exe device.tty 1 &
device=$!
LANG=en_US.ISO-8859-1 MONO_IOMAP=all mono ../src/bin/Debug/net48/ZALDERO.exe
