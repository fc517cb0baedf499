#!/usr/bin/env bash
# プログラムを組み立て、計測器の代わり（stubs/instrument.sh）を COM1 につないで起動する。
# DISPLAY が無ければ Xvfb の下で動かす。プログラムを終えると計測器の代わりも止まる。
set -e
cd "$(dirname "$0")"
top=$PWD
dotnet build -v q src
cd src/bin/Debug/net48
bash "$top/stubs/instrument.sh" 1 &
trap 'kill $! 2>/dev/null' EXIT
until [ -e COM1 ] && [ -f "$top/stubs/modemlines.so" ]; do sleep 0.2; done
export MONO_IOMAP=all LD_PRELOAD="$top/stubs/modemlines.so"
if [ -n "${DISPLAY:-}" ]; then mono seismometer.exe; else xvfb-run -a mono seismometer.exe; fi
