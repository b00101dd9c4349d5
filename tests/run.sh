#!/usr/bin/env bash
# Builds the program and its tests, then runs every test under Xvfb with a time limit, with
# settings kept in a HOME of the run's own.
set -eu
cd "$(dirname "$0")"
dotnet build -nologo -v q SimpleBudget.Tests.vbproj
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
export MONO_IOMAP=all LANG=C.UTF-8
cd bin/Debug/net48
set +e
# libgdiplus can crash the process (a double free in GdipDeleteFont) when the finalizer frees a
# font while the forms make another; a run that ends without its summary is run again.
for attempt in 1 2 3; do
  export HOME=$(mktemp -d)
  log=$(mktemp)
  xvfb-run -a -s "-screen 0 1400x1000x24" timeout -k 10 400 mono "$runner" SimpleBudget.Tests.exe -noshadow -parallel none | tee "$log"
  rc=${PIPESTATUS[0]}
  grep -q "=== TEST EXECUTION SUMMARY ===" "$log" && break
  echo "Run $attempt ended without a summary (exit code $rc)."
done
grep -o "Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*" "$log" | awk -F'[:,] *' '{print $2-$4-$6 " passed, " $4+$6 " failed"}'
exit $rc
