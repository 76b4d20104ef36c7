#!/usr/bin/env bash
# Installs what a clean Debian machine lacks, builds everything and runs the tests under Xvfb.
set -e
cd "$(dirname "$0")"
apt-get update -qq
DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-complete xvfb xauth espeak-ng libxss-dev gcc curl >/dev/null
dotnet build tests/NorbeLia.Tests.vbproj -v q -nologo -clp:ErrorsOnly
OUT=tests/bin/Debug/net48
gcc -shared -fPIC -o $OUT/libUser32.so stubs/user32/user32.c -lX11 -lXss
export XDG_DATA_HOME=$(mktemp -d) MONO_IOMAP=all
set +e
xvfb-run -a -s "-screen 0 1280x800x24" mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe $OUT/NorbeLia.Tests.exe -noappdomain "$@" | tee /tmp/norbelia-tests.log
status=${PIPESTATUS[0]}
awk -F'[:,] *' '/Total:/ { for (i = 1; i < NF; i++) { if ($i ~ /Total$/) t = $(i+1); if ($i ~ /Errors$/) e = $(i+1); if ($i ~ /Failed$/) f = $(i+1); if ($i ~ /Skipped$/) s = $(i+1) } } END { printf "tests: %d passed, %d failed\n", t - e - f - s, e + f }' /tmp/norbelia-tests.log
exit $status
