#!/usr/bin/env bash
# Builds and runs the tests under Xvfb, one test process per group: each group starts the program
# afresh against its own stand-in server and data folder.
set -u
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build tests/PrivoLia.Tests -nologo -v q || exit 1
status=0
for group in StartTests Setup Requests Workspace Plan; do
  timeout 1200 xvfb-run -a dotnet test tests/PrivoLia.Tests --no-build -nologo --filter "FullyQualifiedName~PrivoLia.Tests.$group" || status=1
done
exit $status
