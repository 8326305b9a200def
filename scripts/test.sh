#!/usr/bin/env bash
# Builds every part and runs all tests under mono, with Xvfb when there is no display.
# As root it first installs the Debian packages that are missing.
set -u
cd "$(dirname "$0")/.."
packages="mono-devel libmono-system-windows-forms4.0-cil libgdiplus xvfb xauth xdotool"
if [ "$(id -u)" = 0 ]; then
  missing=$(for p in $packages; do dpkg -s "$p" >/dev/null 2>&1 || echo "$p"; done)
  if [ -n "$missing" ]; then
    apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null || exit 1
  fi
fi
dotnet build SegmentR.slnx -nologo -v q || exit 1

export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :97 -screen 0 1400x1000x24 >/dev/null 2>&1 &
  xvfb=$!
  trap 'kill $xvfb' EXIT
  export DISPLAY=:97
  sleep 2
fi
# The runner goes beside the tests, so the programs' startup folder is their output folder.
cp -n "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/* tests/bin/
cd tests/bin
# A home of their own keeps the tests' stored settings and data apart from the user's.
export HOME=$(mktemp -d)
passed=0 failed=0
for dll in *.Tests.dll; do
  out=$(timeout 1200 mono xunit.console.exe "$dll" -parallel none -noshadow 2>&1)
  echo "$out"
  totals=$(echo "$out" | grep -oE 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+' | tail -1)
  if [ -z "$totals" ]; then failed=$((failed + 1)); continue; fi
  read -r total errors fails skipped <<<"$(echo "$totals" | grep -oE '[0-9]+' | tr '\n' ' ')"
  passed=$((passed + total - errors - fails - skipped))
  failed=$((failed + errors + fails))
done
echo "$passed passed, $failed failed"
[ "$failed" = 0 ] && [ "$passed" -gt 0 ]
