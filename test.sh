#!/usr/bin/env bash
# Installs what a new machine lacks, builds everything and runs the tests under Mono.
# Prints "N passed, N failed" and exits non-zero on any failure.
set -euo pipefail
cd "$(dirname "$0")"
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v ogr2ogr >/dev/null; then
  export DEBIAN_FRONTEND=noninteractive
  SUDO=""; [ "$(id -u)" = 0 ] || SUDO="sudo"
  $SUDO apt-get update -qq
  $SUDO apt-get install -y -qq mono-complete xvfb gdal-bin >/dev/null
fi
export MONO_IOMAP=all
dotnet build TorneTix.sln -nologo -v:q
RUNNER="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
set +e
# Mono may fail natively (libgdiplus) part-way through a run, or hang there: such a run, one that never
# reaches its last test, is run once more.
for ATTEMPT in 1 2; do
OUT=$(mktemp)
# A fresh HOME for the run: Mono keeps the registry (the add-in's settings) under $HOME/.mono. It is the
# run's temp folder too (TMPDIR), so the tests' files go with it: a temp folder that kept every run's files
# grew until the file dialogs that open in it (SurMulPrc) stalled listing it.
TESTHOME=$(mktemp -d)
# The TeamCity reporter prints each test as it ends, so the results are known even when Mono fails
# while unloading the tests' domain after the last test (a GDI+ finalizer).
# The runner runs in its own process group; once it prints "Finished" it has 30 s to end, or the group
# is stopped (Mono may hang or fail while tearing down forms after the last test).
setsid bash -c "HOME='$TESTHOME' TMPDIR='$TESTHOME' xvfb-run -a -n $((100 + RANDOM % 800)) mono '$RUNNER' tests/TorneTix.Tests/bin/Debug/net48/TorneTix.Tests.dll -noshadow -parallel none -teamcity > '$OUT' 2>&1; echo \$? > '$OUT.rc'" &
PGID=$!
tail -f "$OUT" --pid=$PGID &
TAILPID=$!
STARTED=$SECONDS
while kill -0 $PGID 2>/dev/null; do
  # A test that never ends stops the run after 30 minutes (the suite takes about one).
  if [ $((SECONDS - STARTED)) -gt 1800 ]; then kill -- -$PGID 2>/dev/null; echo "(the test run took over 30 minutes and was stopped)"; break; fi
  # Mono's native crash reporter may hang after a crash: the run is stopped at once.
  if grep -q '^Got a SIG' "$OUT"; then sleep 5; kill -- -$PGID 2>/dev/null; echo "(Mono crashed natively and the run was stopped)"; break; fi
  # Ten minutes without a line from the runner: Mono hangs.
  if [ $(( $(date +%s) - $(stat -c %Y "$OUT") )) -gt 600 ]; then kill -- -$PGID 2>/dev/null; echo "(the test run printed nothing for ten minutes and was stopped)"; break; fi
  if grep -qE '^\s*Finished:\s+TorneTix.Tests' "$OUT"; then
    for _ in $(seq 30); do kill -0 $PGID 2>/dev/null || break; sleep 1; done
    kill -- -$PGID 2>/dev/null
    break
  fi
  sleep 1
done
wait $PGID 2>/dev/null
sleep 1; kill $TAILPID 2>/dev/null
RC=$(cat "$OUT.rc" 2>/dev/null || echo 1)
if grep -qE '^\s*Finished:\s+TorneTix.Tests' "$OUT" || [ $ATTEMPT -eq 2 ]; then break; fi
echo "(the run ended before its last test; running the tests again)"
rm -rf "$OUT" "$OUT.rc" "$TESTHOME"
done
set -e
SUMMARY=$(grep -E '^\s*=== TEST EXECUTION SUMMARY ===' -A3 "$OUT" | grep -E 'Total:' | tail -1 || true)
TOTAL=$(echo "$SUMMARY" | sed -nE 's/.*Total: ([0-9]+).*/\1/p'); TOTAL=${TOTAL:-0}
FAILED=$(echo "$SUMMARY" | sed -nE 's/.*Failed: ([0-9]+).*/\1/p'); FAILED=${FAILED:-0}
SKIPPED=$(echo "$SUMMARY" | sed -nE 's/.*Skipped: ([0-9]+).*/\1/p'); SKIPPED=${SKIPPED:-0}
ERRORS=$(echo "$SUMMARY" | sed -nE 's/.*Errors: ([0-9]+).*/\1/p'); ERRORS=${ERRORS:-0}
# With the summary printed, the results decide: the runner may still be stopped, or fail, on its way out.
if [ -n "$SUMMARY" ]; then RC=$ERRORS; fi
if [ -z "$SUMMARY" ] && grep -qE '^\s*Finished:\s+TorneTix.Tests' "$OUT"; then
  TOTAL=$(grep -c '##teamcity\[testFinished' "$OUT" || true)
  FAILED=$(grep -c '##teamcity\[testFailed' "$OUT" || true)
  SKIPPED=$(grep -c '##teamcity\[testIgnored' "$OUT" || true)
  echo "(the runner did not end cleanly after the last test; results counted from its per-test lines)"
  RC=0
fi
if [ -z "$SUMMARY" ] && [ "$TOTAL" -eq 0 ]; then RC=1; fi
rm -rf "$OUT" "$OUT.rc" "$TESTHOME"
echo "$((TOTAL - FAILED - SKIPPED)) passed, $FAILED failed"
if [ "$RC" -ne 0 ] || [ "$FAILED" -ne 0 ]; then exit 1; fi
