#!/usr/bin/env bash
# Starts the program under Mono with the stand-in Lichtcomputer on /dev/ttyUSB0 (see README.md).
set -e
cd "$(dirname "$0")"
for projekt in src/Lichtcomputer.vbproj stubs/Geraet/Geraet.vbproj stubs/Starter/Starter.vbproj; do
    dotnet build -nologo -v q "$projekt" >/dev/null
done
gcc -shared -fPIC -O2 -o stubs/modemleitungen.so stubs/modemleitungen.c -ldl
socat pty,raw,echo=0,link=/dev/ttyUSB0,ignoreeof EXEC:"mono $PWD/stubs/Geraet/bin/Debug/net48/Geraet.exe" &
trap "kill $!" EXIT
sleep 1
MONO_IOMAP=all LD_PRELOAD=$PWD/stubs/modemleitungen.so mono stubs/Starter/bin/Debug/net48/Starter.exe src/bin/Debug/net48/Lichtcomputer.exe
