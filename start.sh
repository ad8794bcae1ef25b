#!/usr/bin/env bash
# Starts one of the programs under Mono with the stand-ins it needs from stubs/ (see README);
# under Xvfb when there is no display. Build first with test.sh.
#   ./start.sh LookupMaster      ./start.sh SummaryFT8Mini
set -euo pipefail
cd "$(dirname "$0")"
stubs=$PWD/stubs/WinApi/bin/Debug/net48
x=()
[ -n "${DISPLAY:-}" ] || x=(xvfb-run -a -s "-screen 0 1280x800x24")
export MONO_IOMAP=all
case "${1:-}" in
LookupMaster)
    # The lookup services' stand-in answers on LOOKUP_PORT, for the browser engine's stand-in
    # and, as a proxy, for eQSL's file.
    port=${LOOKUP_PORT:-8077}
    LOOKUP_PORT=$port mono stubs/LookupServer/bin/Debug/net48/LookupServer.exe &
    server=$!
    trap 'kill $server' EXIT
    "${x[@]}" env LD_LIBRARY_PATH="$stubs" MONO_BROWSER_ENGINE=webkit MONO_PATH="$PWD/stubs/WebEngine/bin/Debug/net48" \
        LOOKUP_SERVER="http://127.0.0.1:$port" http_proxy="http://127.0.0.1:$port" \
        mono "$stubs/WinApi.exe" "$PWD/001_LookupMaster/src/bin/Debug/net48/LookupMaster.exe" ;;
SummaryFT8Mini)
    exec "${x[@]}" env LD_PRELOAD="$stubs/libuser32.so" mono "$PWD/002_SummaryFT8Mini/src/bin/Debug/net48/SummaryFT8Mini.exe" ;;
*)
    echo "usage: $0 LookupMaster|SummaryFT8Mini" >&2; exit 2 ;;
esac
