#!/usr/bin/env bash
# Installs what is missing, builds SmartCapsLock and the stand-in for user32 and kernel32 in stubs/,
# makes the Run key, finds or starts an X display, then runs the program under Mono until it exits
# ("bash run.sh") or runs the tests ("bash run.sh test").
set -euo pipefail
cd "$(dirname "$0")"

packages="mono-devel libmono-system-windows-forms4.0-cil xvfb twm trayer gcc libx11-dev libxfixes-dev"
if ! dpkg -s $packages >/dev/null 2>&1; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q $packages
fi

mkdir -p stubs/bin
for lib in user32 kernel32; do
  gcc -shared -fPIC -O2 -Wall -o stubs/bin/lib$lib.so stubs/win32.c -lX11 -lXfixes -lpthread
done
export LD_LIBRARY_PATH="$PWD/stubs/bin${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"

# Every Windows account has this key; Mono's registry lacks it until it is made.
mkdir -p ~/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run

if [ -z "${DISPLAY:-}" ]; then
  # A screen of our own, with a window manager (SendKeys needs an active form) and a tray.
  display_file=$(mktemp)
  trap 'kill $(jobs -p) 2>/dev/null; rm -f "$display_file"' EXIT
  Xvfb -displayfd 3 -screen 0 1024x768x24 3>"$display_file" 2>/dev/null &
  while [ ! -s "$display_file" ]; do sleep 0.1; done
  export DISPLAY=:$(cat "$display_file")
  # RandomPlacement: twm would otherwise grab the server until a new window is placed by hand.
  # LC_ALL=C: in a UTF-8 locale twm finds no fontset among the fonts installed and exits.
  LC_ALL=C twm -f /dev/stdin >/dev/null 2>&1 <<< RandomPlacement &
  trayer --edge top --align right >/dev/null 2>&1 &
  sleep 1
fi

if [ "${1:-}" = test ]; then
  dotnet build tests/SmartCapsLock.Tests.vbproj -nologo -v q
  mono tests/bin/Debug/net48/SmartCapsLock.Tests.exe
else
  dotnet build src/SmartCapsLock.vbproj -nologo -v q
  mono src/bin/Debug/net48/SmartCapsLock.exe
fi
