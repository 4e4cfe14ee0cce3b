#!/bin/bash
# Builds the program, the stand-ins and the tests, then runs the tests under Mono (with Xvfb when there
# is no display) and ends with a line "N passed, N failed".
set -o pipefail
cd "$(dirname "$0")/.."
dotnet build tests/XplotterTests.vbproj -nologo -v:q || exit 1
# The runner is copied beside the tests: the program finds its data folder beside the entry assembly.
out=tests/bin/Debug/net48
cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe* \
   "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.runner.*.dll "$out"/
runner="$out/xunit.console.exe"
export MONO_IOMAP=all
log=$(mktemp)
if [ -z "$DISPLAY" ]; then
  # An X server of our own (Xvfb) on the first free display number, ended with this script.
  n=90; while [ -e /tmp/.X$n-lock ] || [ -e /tmp/.X11-unix/X$n ]; do n=$((n + 1)); done
  Xvfb :$n -screen 0 1280x1024x24 -nolisten tcp >/dev/null 2>&1 &
  xvfb=$!
  trap 'kill $xvfb 2>/dev/null' EXIT
  for i in $(seq 1 100); do [ -e /tmp/.X11-unix/X$n ] && break; sleep 0.1; done
  export DISPLAY=:$n
fi
timeout 1800 mono "$runner" "$out"/XplotterTests.dll -parallel none -noshadow -noappdomain "$@" 2>&1 | tee "$log"
summary=$(grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+" "$log" | tail -1)
rm -f "$log"
if [ -z "$summary" ]; then echo "0 passed, 1 failed"; exit 1; fi
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$summary"); errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$summary")
failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$summary"); skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$summary")
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"
# The summary decides: Mono may still fail in a window's finalizer while the process shuts down after it.
[ "$total" -gt 0 ] && [ "$failed" -eq 0 ] && [ "$errors" -eq 0 ]
