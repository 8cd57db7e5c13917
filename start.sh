#!/usr/bin/env bash
# Builds the program if needed and starts it under Mono with the stand-ins' settings:
# MONO_IOMAP=all (backslash paths), the pty shim for serial ports (stubs/ptyshim.c), the OPC
# client port of the WtOPCSvr stand-in (WTOPCSVR_PORT, default 7700), and Xvfb when there is no
# display. The working folder is the output folder unless LANDADOR_DIR names another (the COMn
# links of stubs/serial-pair.sh live there).
set -e
top=$(cd "$(dirname "$0")" && pwd)
out=$top/src/bin/Debug/net48
dotnet build "$top/src/Landador.vbproj" -nologo -v q >/dev/null
cd "${LANDADOR_DIR:-$out}"
export MONO_IOMAP=all WTOPCSVR_PORT=${WTOPCSVR_PORT:-7700} LD_PRELOAD=$out/libptyshim.so
if [ -z "${DISPLAY:-}" ]; then
  exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$out/Landador.exe" "$@"
fi
exec mono "$out/Landador.exe" "$@"
