#!/usr/bin/env bash
# Installs what a new machine lacks, builds everything and runs the tests under Mono.
# Prints "N passed, N failed" and exits non-zero on any failure.
set -euo pipefail
cd "$(dirname "$0")"
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null; then
  export DEBIAN_FRONTEND=noninteractive
  SUDO=""; [ "$(id -u)" = 0 ] || SUDO="sudo"
  $SUDO apt-get update -qq
  $SUDO apt-get install -y -qq mono-complete xvfb >/dev/null
fi
export MONO_IOMAP=all
dotnet build TorneTix.sln -nologo -v:q
RUNNER="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
OUT=$(mktemp)
set +e
# A fresh HOME for the run: Mono keeps the registry (the add-in's settings) under $HOME/.mono.
TESTHOME=$(mktemp -d)
HOME="$TESTHOME" xvfb-run -a mono "$RUNNER" tests/TorneTix.Tests/bin/Debug/net48/TorneTix.Tests.dll -noshadow -parallel none 2>&1 | tee "$OUT"
RC=${PIPESTATUS[0]}
set -e
SUMMARY=$(grep -E '^\s*=== TEST EXECUTION SUMMARY ===' -A3 "$OUT" | grep -E 'Total:' | tail -1 || true)
TOTAL=$(echo "$SUMMARY" | sed -nE 's/.*Total: ([0-9]+).*/\1/p'); TOTAL=${TOTAL:-0}
FAILED=$(echo "$SUMMARY" | sed -nE 's/.*Failed: ([0-9]+).*/\1/p'); FAILED=${FAILED:-0}
SKIPPED=$(echo "$SUMMARY" | sed -nE 's/.*Skipped: ([0-9]+).*/\1/p'); SKIPPED=${SKIPPED:-0}
rm -rf "$OUT" "$TESTHOME"
echo "$((TOTAL - FAILED - SKIPPED)) passed, $FAILED failed"
if [ "$RC" -ne 0 ] || [ "$FAILED" -ne 0 ]; then exit 1; fi
