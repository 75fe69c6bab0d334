#!/usr/bin/env bash
# Builds every project and runs all the tests under Mono, in a virtual display.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build aldeDexSystem.sln -nologo -v q
cd tests/bin/Debug/net48
export MONO_IOMAP=all
# Mono's file chooser reopens in the folder it last used (kept in ~/.mono/mwf_config). A folder left
# there by an earlier clone may be gone, and the chooser then refuses every file, so each run starts without it.
rm -f "$HOME/.mono/mwf_config"
out=$(mktemp)
set +e
timeout 3000 xvfb-run -a mono xunit.console.exe Tests.dll -noappdomain -parallel none "$@" 2>&1 | tee "$out"
rc=${PIPESTATUS[0]}
set -e
line=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' "$out" | tail -1)
if [ -n "$line" ]; then
  read -r total errors failed skipped <<< "$(echo "$line" | tr -dc '0-9 ' | tr -s ' ')"
  echo "$((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"
fi
rm -f "$out"
exit "$rc"
