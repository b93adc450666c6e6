#!/usr/bin/env bash
# Starts the tinySA stand-in with three signals, then the program; the stand-in stops with it.
# Build first with test.sh.
set -eu
cd "$(dirname "$0")"
mono stubs/TinySA/bin/Release/net48/TinySA.exe ultra 10000000:-30 17500000:-62 22000000:-45 &
tiny=$!
trap 'kill -TERM $tiny' EXIT
sleep 1
cd 001_WinSpectrumIII/src/bin/Release/net48
MONO_IOMAP=all mono WinSpectrumIII.exe
