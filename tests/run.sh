#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono and Xvfb with the stand-ins in place.
set -euo pipefail
cd "$(dirname "$0")/.."
# The stand-in machines and the update server answer on loopback addresses under their own names,
# and msra.exe stands where the program looks for it, as the README's install step sets up.
for host in "127.0.0.2 PC042" "127.0.0.3 PC043" "127.0.0.5 PC045" "127.0.0.1 updates.example"; do
  grep -q " ${host#* }\$" /etc/hosts || echo "$host" >> /etc/hosts
done
ln -sf "$PWD/stubs/programs/msra.exe" /msra.exe
dotnet build tests/ManagePC.Tests.vbproj -nologo -v q
runner=$(ls -d ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
scratch=$(mktemp -d)
out="$scratch/out.txt"
# A display of the run's own: Xvfb picks a free one and writes its number once it accepts clients.
Xvfb -displayfd 3 -screen 0 1280x800x24 -noreset -nolisten tcp 3>"$scratch/display" >"$scratch/xvfb.log" 2>&1 &
xvfb=$!
# The stand-in update server, unless the README's one already serves.
python3 -m http.server 80 --bind 127.0.0.1 --directory stubs/updates >"$scratch/updates.log" 2>&1 &
updates=$!
trap 'kill $xvfb $updates 2>/dev/null || true' EXIT
for _ in $(seq 100); do [ -s "$scratch/display" ] && break; sleep 0.1; done
display=$(tr -d '[:space:]' < "$scratch/display")
# The runner sits beside the tests, so that the program finds its stylesheets beside "its" executable,
# and runs there, as the program is started beside its help file.
cp "$(dirname "$runner")"/xunit.* tests/bin/Debug/
set +e
(cd tests/bin/Debug && DISPLAY=":$display" HOME="$scratch" MONO_IOMAP=all PATH="$OLDPWD/stubs/programs:$PATH" MANAGEPC_RECORDER_LOG="$scratch/programs.log" \
  mono xunit.console.exe ManagePC.Tests.dll -noappdomain -parallel none) 2>&1 | tee "$out"
code=${PIPESTATUS[0]}
set -e
kill "$xvfb" 2>/dev/null || true
total=$(grep -o 'Total: [0-9]*' "$out" | tail -1 | grep -o '[0-9]*' || echo 0)
failed=$(grep -o 'Failed: [0-9]*' "$out" | tail -1 | grep -o '[0-9]*' || echo 0)
errors=$(grep -o 'Errors: [0-9]*' "$out" | tail -1 | grep -o '[0-9]*' || echo 0)
echo "$((total - failed)) passed, $((failed + errors)) failed"
# Mono's Windows Forms can crash in finalizers as the runner exits, after the summary is written:
# with a summary, it decides.
if grep -q 'TEST EXECUTION SUMMARY' "$out"; then
  [ "$total" -gt 0 ] && [ "$((failed + errors))" -eq 0 ] && exit 0
  exit 1
fi
exit "$code"
