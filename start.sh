#!/usr/bin/env bash
# Starts ENVI CS with its stand-ins: builds, makes the handheld's folders at the filesystem root,
# puts the shipped Cmag.ini in /DiskOnChip/Cmag when none is there, starts the device program
# (magnetometer on COM2, GPS on COM11) in the working folder run/ and runs the program there.
# Usage: ./start.sh [readings-file [nmea-file]]    (defaults: stubs/readings.txt, stubs/gps.nmea)
set -e
top=$(cd "$(dirname "$0")" && pwd)
out="$top/src/bin/Debug/net48"
dotnet build -nologo -v q "$top/src/CesiumMag.vbproj" >/dev/null
mkdir -p "/TempMag Data" /DiskOnChip/Cmag /DiskOnChip/DataBackup /DiskOnChip/WP "$top/run"
[ -f /DiskOnChip/Cmag/Cmag.ini ] || cp "$top/src/Cmag.ini" /DiskOnChip/Cmag/Cmag.ini
files=()
for f in "$@"; do files+=("$(realpath "$f")"); done
cd "$top/run"
"$out/devices" "${files[@]}" &
devices=$!
trap 'kill $devices; wait $devices' EXIT
MONO_IOMAP=all mono "$out/CesiumMag.exe"
