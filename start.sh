#!/usr/bin/env bash
# Starts the program: builds it if needed, then runs 007's ConfigPrice.exe under Mono (under Xvfb when there is no display).
set -e
cd "$(dirname "$0")"
OUT=007_ConfigPrice/src/bin/Debug
# Debian packages the build and the run need (the same list as .ci/run).
PKGS=$(sed -n 's/^PKGS="\(.*\)"$/\1/p' .ci/run)
missing=""
for p in $PKGS; do dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"; done
if [ -n "$missing" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi
if [ ! -f "$OUT/ConfigPrice.exe" ]; then
  dotnet build ConfigPrice.sln -c Debug -nologo -v q -clp:ErrorsOnly
fi
if [ ! -f "$OUT/ConfigPrice.exe" ]; then
  echo "ConfigPrice.exe was not built: see the build errors above."
  exit 1
fi

export MONO_IOMAP=all
# The program reads and writes US money and number formats ("$0", "1,200"): run it in a US English culture.
export LANG=en_US.UTF-8
# The local FTP stand-in serves the DXF template updates (Options, tab 4) on 127.0.0.1:2121 while the program runs.
mono stubs/FTP/bin/Debug/FtpServer.exe 006_PribeVo/dxf 2121 >/dev/null 2>&1 &
FTP_PID=$!
trap 'kill $FTP_PID 2>/dev/null' EXIT
cd "$OUT"
if [ -z "${DISPLAY:-}" ]; then
  xvfb-run -a mono ConfigPrice.exe "$@"
else
  mono ConfigPrice.exe "$@"
fi
