#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono and Xvfb with the stand-ins in place.
set -euo pipefail
cd "$(dirname "$0")/.."
# The stand-in machines answer on loopback addresses under their own names.
for host in "127.0.0.2 PC042" "127.0.0.3 PC043" "127.0.0.5 PC045"; do
  grep -q " ${host#* }\$" /etc/hosts || echo "$host" >> /etc/hosts
done
dotnet build tests/ManagePC.Tests.vbproj -nologo -v q
runner=$(ls -d ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
scratch=$(mktemp -d)
out="$scratch/out.txt"
set +e
HOME="$scratch" MONO_IOMAP=all PATH="$PWD/stubs/programs:$PATH" MANAGEPC_RECORDER_LOG="$scratch/programs.log" \
  xvfb-run -a -s "-screen 0 1280x800x24" mono "$runner" tests/bin/Debug/ManagePC.Tests.dll -noappdomain -parallel none 2>&1 | tee "$out"
code=${PIPESTATUS[0]}
set -e
total=$(grep -o 'Total: [0-9]*' "$out" | tail -1 | grep -o '[0-9]*' || echo 0)
failed=$(grep -o 'Failed: [0-9]*' "$out" | tail -1 | grep -o '[0-9]*' || echo 0)
errors=$(grep -o 'Errors: [0-9]*' "$out" | tail -1 | grep -o '[0-9]*' || echo 0)
echo "$((total - failed)) passed, $((failed + errors)) failed"
exit "$code"
