#!/usr/bin/env bash
# Installs what is missing on a Debian machine, builds both programs and the stand-ins in stubs/,
# and runs all tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
missing=""
for p in mono-complete libmono-2.0-dev pkgconf gcc xvfb xauth xdg-utils; do
    dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"
done
if [ -n "$missing" ]; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $missing
fi
dotnet build Tests/Tests.vbproj
out=$PWD/Tests/bin/Debug/net48
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
# The tests' settings files go to a home of their own.
export HOME=$(mktemp -d)
lookup=http://127.0.0.1:18077
timeout 1200 xvfb-run -a env LD_LIBRARY_PATH="$out" LD_PRELOAD="$out/libuser32.so" MONO_IOMAP=all \
    MONO_BROWSER_ENGINE=webkit MONO_PATH="$PWD/stubs/WebEngine/bin/Debug/net48" LOOKUP_PORT=18077 \
    LOOKUP_SERVER=$lookup http_proxy=$lookup \
    mono --debug "$runner" "$out/Tests.dll" -parallel none | tee "$HOME/tests.log"
# The runner's summary as one closing line.
awk '/Total:/ { gsub(",", ""); print $3 - $5 - $7 - $9 " passed, " $5 + $7 " failed" }' "$HOME/tests.log"
