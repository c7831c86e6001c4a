#!/usr/bin/env bash
# Starts 002_SondaConfig with the fuel probe stand-in on a pseudo-terminal linked as COM1 in the
# program's folder, its working directory. The probe's height in mm is the number in the file
# 002_SondaConfig/src/bin/Debug/net48/height, read at each query: change it while the program runs.
# Arguments go to the stand-in, e.g. bash stubs/sonda.sh --test 7f (or --test 40 60 a0) for Test pracy.
set -e
cd "$(dirname "$0")/.."
dotnet build -v q -nologo stubs/StandIns.csproj >/dev/null
dotnet build -v q -nologo 002_SondaConfig/src/SondaConfig.vbproj >/dev/null
here=$PWD
cd 002_SondaConfig/src/bin/Debug/net48
[ -f height ] || echo 350.0 > height
socat pty,raw,echo=0,link=COM1 EXEC:"mono $here/stubs/bin/Debug/net48/StandIns.exe probe $PWD/height $*" &
trap 'kill $! 2>/dev/null' EXIT
sleep 1
bash "$here/stubs/env.sh" mono SondaConfig.exe
