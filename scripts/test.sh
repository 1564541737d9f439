#!/usr/bin/env bash
# Installs what is missing (Mono, Xvfb, libgdiplus), builds the program, its stand-ins and the
# tests, then runs the tests under Mono with a virtual display.
set -euo pipefail
cd "$(dirname "$0")/.."
if ! dpkg -s mono-complete xvfb libgdiplus >/dev/null 2>&1; then
  apt-get update -q && DEBIAN_FRONTEND=noninteractive apt-get install -y -q mono-complete xvfb libgdiplus
fi
dotnet build tests/Acquisition.Tests.vbproj -v q -nologo -clp:ErrorsOnly
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
# The tests get a home of their own, so the registry they write (Mono keeps it under ~/.mono) is theirs.
export HOME="$(mktemp -d)" MONO_IOMAP=all
out="$(mktemp)"
status=0
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Debug/net48/Acquisition.Tests.exe -parallel none -noshadow | tee "$out" || status=$?
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$out" |
  while read -r total errors failed skipped; do echo "$((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"; done
exit "$status"
