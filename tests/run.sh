#!/usr/bin/env bash
# Builds every part and runs all tests under Mono (needs an X display in DISPLAY).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build Ca200Samples.slnx
log=$(mktemp)
MONO_IOMAP=all timeout 1800 mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" \
  tests/*/bin/Debug/*.Tests.dll -noshadow -parallel none | tee "$log"
# A program's End (after an error in its Main) stops the runner with exit code 0: no summary then.
grep -q "=== TEST EXECUTION SUMMARY ===" "$log" || { echo "The test run ended before its summary." >&2; exit 1; }
