#!/usr/bin/env bash
# Starts the program on $DISPLAY: builds if needed, readies MariaDB and the Internet Settings key,
# starts the real-IP stand-in and runs HidedMyRealIP.exe in the working folder run/, where its
# trial file lives. Arguments go to the program: "Form1" opens the tools form.
set -e
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
source "$root/scripts/setup.sh"

dotnet build "$root/src" -v quiet -nologo
dotnet build "$root/stubs/CheckIp" -v quiet -nologo

port=${CHECKIP_PORT:-8245}
mono "$root/stubs/CheckIp/bin/Debug/net48/CheckIp.exe" "$port" >/dev/null &
stub=$!
trap 'kill $stub' EXIT

mkdir -p "$root/run"
cd "$root/run"
http_proxy="http://127.0.0.1:$port" mono "$root/src/bin/Debug/net48/HidedMyRealIP.exe" "$@"
