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
cd "$OUT"
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  exec xvfb-run -a mono ConfigPrice.exe "$@"
else
  exec mono ConfigPrice.exe "$@"
fi
