#!/usr/bin/env bash
# Makes this machine ready to build, test and run the program; each step runs only when it is not
# done yet. Sourced by test.sh and start.sh.
set -e
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)

missing=""
for pkg in mono-complete xvfb mariadb-server; do
  dpkg -s "$pkg" >/dev/null 2>&1 || missing="$missing $pkg"
done
if [ -n "$missing" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi

# Windows always has this key; Mono's registry (~/.mono/registry) does not until it is made.
mkdir -p "$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/internet settings"
