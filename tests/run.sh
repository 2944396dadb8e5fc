#!/usr/bin/env bash
# Builds and runs the tests under Xvfb, one test process per group: each group starts the program
# afresh against its own stand-in server and data folder. As root the groups run in private network
# and process namespaces, so that only this machine's loopback can be reached and no process of a
# group (a test host left behind by a crash) outlives it. A test still running after 10 minutes,
# past its steps' own limits, ends its group's test host, and the run names it. A group passes when its
# run reports as many passed tests as the group holds and none failed; a run that ends early (a
# test host that aborts part way) fails it, while a crash of Mono unloading the forms after the
# last result does not.
set -u
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build tests/PrivoLia.Tests -nologo -v q || exit 1
isolate=""
[ "$(id -u)" = 0 ] && command -v unshare >/dev/null && isolate="unshare -n -p -f --mount-proc"
status=0
for group in StartTests Setup Requests Workspace Plan; do
  filter="FullyQualifiedName~PrivoLia.Tests.$group"
  total=$(dotnet test tests/PrivoLia.Tests --no-build -nologo --list-tests --filter "$filter" | grep -c "^    PrivoLia\.Tests\.")
  log=$(mktemp)
  $isolate bash -c 'ip link set lo up 2>/dev/null; timeout 1200 xvfb-run -a dotnet test tests/PrivoLia.Tests --no-build -nologo --filter "$0" --blame-hang-timeout 10m --blame-hang-dump-type none' "$filter" 2>&1 | tee "$log"
  if grep -q "^Passed!  - Failed:     0, Passed: *$total, " "$log" && [ "$total" -gt 0 ]; then
    echo "== $group: all $total tests passed"
  else
    echo "== $group: FAILED (expected $total passed tests)"
    status=1
  fi
  rm -f "$log"
done
exit $status
