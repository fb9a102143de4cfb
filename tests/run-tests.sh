#!/bin/bash
# Builds the program and its tests, runs the tests under Xvfb and prints "N passed, N failed".
# Each test class runs in a process of its own, with a new HOME (no registry settings of an earlier
# run: a new user), so that the program's global state of one class does not reach another, and
# with a time limit, so that a dialog left open fails its class instead of stopping the run.
set -u
cd "$(dirname "$0")/.."
dotnet build tests/csds2.Tests/csds2.Tests.vbproj -nologo -v q 2>&1 | grep -E " error |rror\(s\)" | sort -u
[ "${PIPESTATUS[0]}" -eq 0 ] || { echo "0 passed, 1 failed"; exit 1; }
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe
dll=tests/csds2.Tests/bin/Debug/net48/csds2.Tests.dll
classes=$(grep -l "<Fact" tests/csds2.Tests/*.vb | xargs grep -hoE "^Public Class [A-Za-z0-9_]+" | awk '{print $3}')
passed=0; failed=0; n=100
for c in $classes; do
  out=$(mktemp)
  # A display of its own for each class; a class whose X server could not be reached, or whose
  # process gave no result (Mono can hang on exit after the tests finished), runs again.
  for try in 1 2; do
    n=$((n + 1)); home=$(mktemp -d)
    HOME="$home" MONO_IOMAP=all timeout 300 xvfb-run -n $n -s "-screen 0 1280x1024x24" \
      mono "$runner" "$dll" -parallel none -class "csds2.Tests.$c" > "$out" 2>&1
    rc=$?
    grep -qE "Could not open display|Xvfb failed" "$out" || ! grep -qE "Total: [0-9]+, Errors" "$out" || break
  done
  line=$(grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+" "$out" | tail -1)
  if [ -z "$line" ]; then
    echo "$c: no result (exit $rc)"; tail -20 "$out"; failed=$((failed + 1)); continue
  fi
  total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line"); errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line")
  f=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line"); skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
  f=$((f + errors)); p=$((total - f - skipped))
  echo "$c: $p passed, $f failed"
  [ "$f" -eq 0 ] || grep -B2 -A12 "\[FAIL\]" "$out" | head -60
  passed=$((passed + p)); failed=$((failed + f))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$passed" -gt 0 ]
