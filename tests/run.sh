#!/usr/bin/env bash
# 全テストを組み立てて走らせる。DISPLAY が無ければ Xvfb の下で。
set -e
cd "$(dirname "$0")/.."
gcc -shared -fPIC -O2 -o stubs/modemlines.so stubs/modemlines.c -ldl
dotnet build -c Release -v q stubs/instrument
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a dotnet test tests "$@"; fi
exec dotnet test tests "$@"
