#!/usr/bin/env bash
# Builds every part and runs all tests under Mono and Xvfb: the registration-server stand-in listens
# on 127.0.0.1 as the HTTP proxy, and Mono's registry is kept in a fresh HOME of its own.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/Tests.vbproj -nologo -clp:ErrorsOnly || exit 1
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
port=18765
mono stubs/RegServer/bin/Debug/net48/RegServer.exe $port &
server=$!
trap 'kill $server' EXIT
for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/$port) 2>/dev/null && break; sleep 0.2; done
log=$(mktemp)
HOME=$(mktemp -d) http_proxy=http://127.0.0.1:$port \
  xvfb-run -a mono "$runner" tests/bin/Debug/net48/Tests.dll -parallel none -noshadow | tee "$log"
rc=$?
# The plain summary line: N passed, N failed.
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$log" |
  awk '{ printf "%d passed, %d failed, %d skipped\n", $1 - $2 - $3 - $4, $2 + $3, $4 }'
exit $rc
