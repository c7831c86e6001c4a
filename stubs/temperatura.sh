#!/usr/bin/env bash
# Starts 001_temperatura with the temperature unit stand-in on a pseudo-terminal linked as
# /dev/ttyUSB0 (pick it in the port list). Arguments go to the stand-in: t1 t2 t3 [start/stop byte]
# [polls to answer], e.g. bash stubs/temperatura.sh 23.5 -1 brak 0x41
set -e
cd "$(dirname "$0")/.."
dotnet build -v q -nologo stubs/StandIns.csproj >/dev/null
dotnet build -v q -nologo 001_temperatura/src/temperatura.csproj >/dev/null
bin=$PWD/stubs/bin/Debug/net48
socat pty,raw,echo=0,link=/dev/ttyUSB0 EXEC:"mono $bin/StandIns.exe unit $*" &
trap 'kill $! 2>/dev/null' EXIT
sleep 1
bash stubs/env.sh mono "$bin/StandIns.exe" launch 001_temperatura/src/bin/Debug/net48/temperatura.exe
