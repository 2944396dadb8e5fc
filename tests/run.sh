#!/usr/bin/env bash
# Builds and runs the tests under Xvfb, one test process per group: each group starts the program
# afresh against its own stand-in server and data folder. As root the groups run in a private
# network namespace, so that only this machine's loopback can be reached. A group passes when its
# run reports every test passed (Mono may still crash while unloading the forms afterwards).
set -u
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build tests/PrivoLia.Tests -nologo -v q || exit 1
isolate=""
[ "$(id -u)" = 0 ] && command -v unshare >/dev/null && isolate="unshare -n"
status=0
for group in StartTests Setup Requests Workspace Plan; do
  log=$(mktemp)
  $isolate bash -c 'ip link set lo up 2>/dev/null; timeout 1200 xvfb-run -a dotnet test tests/PrivoLia.Tests --no-build -nologo --filter "FullyQualifiedName~PrivoLia.Tests.$0"' "$group" 2>&1 | tee "$log"
  grep -q "^Passed!  - Failed:     0" "$log" || status=1
  rm -f "$log"
done
exit $status
