#!/usr/bin/env bash
# Builds the solution and runs every test assembly under Mono with the xUnit console runner.
# Ends with one line "N passed, N failed" totalled over all assemblies.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build egrep.sln -c Release -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
xvfb=""
if [ -z "${DISPLAY:-}" ] && command -v xvfb-run >/dev/null; then xvfb="xvfb-run -a"; fi
passed=0; failed=0; status=0
for dll in tests/*/bin/Release/net48/*.Tests.dll; do
  [ -e "$dll" ] || continue
  # A run that hangs or fails (a hang of the runner under Mono/Xvfb was seen rarely) is stopped
  # after 10 minutes and run once more; its first output is shown, the second run counts.
  for try in 1 2; do
    out=$(cd "$(dirname "$dll")" && timeout 600 $xvfb mono "$runner" "$(basename "$dll")" -noshadow -verbose 2>&1); rc=$?
    [ $rc -ne 0 ] && [ $try -eq 1 ] && { echo "$out"; echo "$(basename "$dll"): exit code $rc, running it again"; continue; }
    break
  done
  [ $rc -eq 0 ] || status=1
  echo "$out"
  line=$(echo "$out" | grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+" | tail -1)
  if [ -z "$line" ]; then failed=$((failed + 1)); status=1; continue; fi
  total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
  errors=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  fails=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
  skipped=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed + total - fails - skipped))
  failed=$((failed + fails + errors))
done
[ "$failed" -eq 0 ] || status=1
echo "$passed passed, $failed failed"
exit $status
