#!/usr/bin/env bash
# Starts one of the programs with its stand-ins (see README): the colour analyser reads
# $CA200_READINGS (default stubs/CA200SRVRLib/readings.txt); on serial port 1 (COM1 in the
# program's folder) socat puts the pattern generator stand-in, which records what arrives in
# vg_record.txt, or with "cs1000" the CS-1000 stand-in. Usage: bash stubs/start.sh PART [cs1000]
set -euo pipefail
root="$(cd "$(dirname "$0")/.." && pwd)"
part="$1"
exe=$(basename "$root/$part"/src/*.vbproj .vbproj).exe
export CA200_READINGS="${CA200_READINGS:-$root/stubs/CA200SRVRLib/readings.txt}"
export CS1000_READINGS="${CS1000_READINGS:-$root/stubs/CS1000/readings.txt}"
export MONO_IOMAP=all
cd "$root/$part/src/bin/Debug"
if [ "${2:-}" = cs1000 ]; then
  socat pty,link=COM1,raw,echo=0 EXEC:"mono $root/stubs/CS1000/bin/Debug/CS1000.exe" &
else
  socat -u pty,link=COM1,raw,echo=0 OPEN:vg_record.txt,creat,append &
fi
trap 'kill $! 2>/dev/null || true' EXIT
sleep 1
mono "$exe"
