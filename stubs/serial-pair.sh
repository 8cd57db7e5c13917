#!/bin/sh
# STAND-IN for a serial cable between the program's COM port and a field device (or modem), for
# running the program without serial hardware. It is not part of the program.
#
#   serial-pair.sh <folder> <n>
#
# Keeps a socat pty pair up: <folder>/COM<n> is the program's end (with MONO_IOMAP=all the port
# name "COM<n>" opens it when <folder> is the working folder; LD_PRELOAD libptyshim.so answers
# the modem-control ioctls a pty lacks), <folder>/COM<n>.peer is the device stand-in's end
# (ModbusDevice --rtu <folder>/COM<n>.peer). socat waits for the program to open its end; when
# the program closes it (a hang-up), socat ends, the device end sees the line drop, and a new
# pair is made for the next open.
if [ $# -ne 2 ] || [ ! -d "$1" ]; then
	echo "usage: $0 <folder> <n>" >&2
	exit 2
fi
pid=
trap 'kill $pid 2>/dev/null; exit 0' INT TERM HUP
while :; do
	socat -t 0 pty,raw,echo=0,link="$1/COM$2.peer" pty,raw,echo=0,wait-slave,pty-interval=0.02,link="$1/COM$2" &
	pid=$!
	# socat ends with 0 when the program closed its end: the next pair is made at once, so that
	# an open soon after a close finds it. An error (e.g. a folder not writable) is retried slowly.
	wait $pid || sleep 1
done
