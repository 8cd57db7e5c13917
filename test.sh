#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono and Xvfb.
set -e
cd "$(dirname "$0")"
dotnet build stubs/ModbusDevice/ModbusDevice.vbproj -c Release -nologo -v q
dotnet build tests/Landador.Tests.vbproj -c Release -nologo -v q
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
cd tests/bin/Release/net48
# The tests start the program: its settings go to a folder of their own, its OPC clients to a
# port of their own, and its single-instance pipe to a temporary folder of its own, so that a
# program running beside the tests is not taken for the first instance. Mono keeps its per-user
# state (the file dialog's last folder, recent files) in HOME, so the run gets a HOME of its own,
# made after the runner's path was taken from the real one.
export XDG_CONFIG_HOME=$(mktemp -d) WTOPCSVR_PORT=${WTOPCSVR_PORT:-$((20000 + RANDOM % 20000))}
export TMPDIR=$(mktemp -d)
export HOME=$(mktemp -d)
# The serial tests open socat ptys as COMn here: the pty shim answers their modem-control calls.
MONO_IOMAP=all xvfb-run -a env LD_PRELOAD="$PWD/libptyshim.so" mono "$runner" Landador.Tests.dll -parallel none -noshadow -appdomains denied "$@"
