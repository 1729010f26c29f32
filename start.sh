#!/usr/bin/env bash
# Starts the program: builds it if needed, then runs 007's ConfigPrice.exe under Mono (under Xvfb when there is no display).
set -e
cd "$(dirname "$0")"
OUT=007_ConfigPrice/src/bin/Debug
if [ ! -f "$OUT/ConfigPrice.exe" ]; then
  dotnet build ConfigPrice.sln -c Debug -nologo -v q -clp:ErrorsOnly
fi
if [ ! -f "$OUT/ConfigPrice.exe" ]; then
  echo "ConfigPrice is not built yet: 007_ConfigPrice does not compile so far (see README, \"Files out of the build\")."
  exit 1
fi

export MONO_IOMAP=all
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
