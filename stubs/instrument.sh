#!/usr/bin/env bash
# 代替部品の起動：計測器の代わり（stubs/instrument）を socat の擬似端末につなぎ、
# 今のフォルダーに ./COMn（n は第 1 引数、既定 1）として置く。受けた行は ./COMn.log に残る。
# 併せて LD_PRELOAD 用の stubs/modemlines.so を作る。Ctrl+C か kill で終わる。
set -e
here=$(cd "$(dirname "$0")" && pwd)
n=${1:-1}
[ -f "$here/modemlines.so" ] || gcc -shared -fPIC -O2 -o "$here/modemlines.so" "$here/modemlines.c" -ldl
exe="$here/instrument/bin/Release/net48/Instrument.exe"
[ -f "$exe" ] || dotnet build -c Release -v q "$here/instrument" >&2
rm -f "COM$n" "COM$n.log"
exec socat PTY,link="COM$n",rawer EXEC:"mono $exe $PWD/COM$n.log"
