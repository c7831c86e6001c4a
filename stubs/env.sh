#!/usr/bin/env bash
# Runs a command with what the programs need on Linux under Mono: the LD_PRELOAD library of this
# folder (built here with gcc when missing), MONO_IOMAP=all, and a display (Xvfb :99 when none is set).
# Usage: bash stubs/env.sh COMMAND [ARGS...]
set -e
here=$(cd "$(dirname "$0")" && pwd)
[ -f "$here/ptyioctl.so" ] || gcc -shared -fPIC -o "$here/ptyioctl.so" "$here/ptyioctl.c" -ldl
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:99
  pgrep -f "Xvfb :99" >/dev/null || { Xvfb :99 -noreset -screen 0 1024x768x24 >/dev/null 2>&1 & sleep 1; }
fi
export LD_PRELOAD="$here/ptyioctl.so" MONO_IOMAP=all
exec "$@"
