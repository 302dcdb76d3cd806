#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, then runs the tests under Mono with Xvfb.
# Ends with a line "N passed, N failed".
set -e
cd "$(dirname "$0")"
dotnet build -nologo -v q -clp:ErrorsOnly SendToSalesforce.Tests.vbproj
export MONO_IOMAP=all
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
set +e
# A home of their own keeps the settings that the tests store apart from the user's. A display
# that could not be opened is tried once more, and what Xvfb said is shown.
for try in 1 2; do
  rm -f /tmp/s2s-xvfb.log
  HOME=$(mktemp -d) xvfb-run -a -e /tmp/s2s-xvfb.log -s "-ac -screen 0 1280x1024x24" \
    mono "$runner" "$PWD/bin/Debug/net48/SendToSalesforce.Tests.dll" -parallel none -noshadow -noappdomain | tee /tmp/s2s-tests.log
  status=${PIPESTATUS[0]}
  grep -q "Could not open display" /tmp/s2s-tests.log || break
  cat /tmp/s2s-xvfb.log
done
awk -F'[:,]' '/Total:/ { print $2 - $4 - $6 - $8 " passed, " $4 + $6 " failed" }' /tmp/s2s-tests.log
exit $status
