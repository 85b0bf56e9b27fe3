#!/usr/bin/env bash
# Installs what is missing, builds, and runs the tests on Mono under a display.
set -e
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
source "$root/scripts/setup.sh"

dotnet build "$root/tests/HidedMyRealIP.Tests" -v quiet -nologo
dotnet build "$root/stubs/CheckIp" -v quiet -nologo

if [ -z "$DISPLAY" ]; then
  n=90; while [ -e "/tmp/.X11-unix/X$n" ]; do n=$((n + 1)); done
  Xvfb ":$n" -screen 0 1280x1024x24 >/dev/null 2>&1 &
  xvfb=$!
  export DISPLAY=":$n"
  sleep 1
fi

# The real-IP stand-in, reached through http_proxy as the program's request goes out unchanged.
port=${CHECKIP_PORT:-8245}
mono "$root/stubs/CheckIp/bin/Debug/net48/CheckIp.exe" "$port" >/dev/null &
stub=$!
trap 'kill $stub ${xvfb:-} 2>/dev/null' EXIT
for i in $(seq 50); do (echo >"/dev/tcp/127.0.0.1/$port") 2>/dev/null && break; sleep 0.2; done

http_proxy="http://127.0.0.1:$port" dotnet test "$root/tests/HidedMyRealIP.Tests" --no-build
