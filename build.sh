#!/bin/bash
# Installs what is missing, builds the solution and runs every test assembly under Mono and Xvfb.
set -e -o pipefail
cd "$(dirname "$0")"
command -v mono >/dev/null && command -v xvfb-run >/dev/null && command -v xauth >/dev/null ||
  { apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y mono-devel xvfb xauth; }
dotnet build Demos.sln
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
rm -f bin-test.log
for tests in */tests/bin/Debug/net48/*.Tests.dll; do
  xvfb-run -a mono "$runner" "$tests" | tee -a bin-test.log
done
awk '/Total:/ { gsub(",", ""); for (i = 1; i < NF; i++) { if ($i == "Total:") t += $(i+1); if ($i == "Failed:" || $i == "Errors:") f += $(i+1); if ($i == "Skipped:") s += $(i+1) } }
  END { print t - f - s " passed, " f " failed"; exit (f > 0 || t == 0) }' bin-test.log
