#!/usr/bin/env bash
# Starts a program from the output folder: segmentr (default), filerx or example.
# Builds first when needed and installs SegmentR's data the way an installer would.
set -eu
cd "$(dirname "$0")/.."
[ -f "bin/SegmentR PRO.exe" ] || dotnet build SegmentR.slnx -nologo -v q
data="${XDG_DATA_HOME:-$HOME/.local/share}/JALTELIN/SegmentR/Resource"
mkdir -p "$data/Temp"
cp -n SegmentR/Resource/*.pdf "$data/"
export MONO_IOMAP=all
cd bin
case "${1:-segmentr}" in
  segmentr) exec mono "SegmentR PRO.exe" ;;
  filerx) exec mono FileRX.exe ;;
  example) exec mono JaltelinExample.exe ;;
  *) echo "usage: scripts/start.sh [segmentr|filerx|example]"; exit 2 ;;
esac
