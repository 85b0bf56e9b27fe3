#!/usr/bin/env bash
# Installs what is missing, builds, and runs the tests on Mono under a display.
set -e
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
source "$root/scripts/setup.sh"

dotnet build "$root/tests/HidedMyRealIP.Tests" -v quiet -nologo

if [ -z "$DISPLAY" ]; then
  n=90; while [ -e "/tmp/.X11-unix/X$n" ]; do n=$((n + 1)); done
  Xvfb ":$n" -screen 0 1280x1024x24 >/dev/null 2>&1 &
  xvfb=$!
  trap 'kill $xvfb' EXIT
  export DISPLAY=":$n"
  sleep 1
fi

dotnet test "$root/tests/HidedMyRealIP.Tests" --no-build
