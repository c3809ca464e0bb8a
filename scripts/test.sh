#!/usr/bin/env bash
# Installs what is missing, builds the page and its tests, and runs the tests (xunit under Mono).
set -eu
cd "$(dirname "$0")/.."
bash scripts/setup.sh
# The tests of the page's script drive Debian's Chromium through its chromedriver.
dpkg -s chromium chromium-driver > /dev/null 2>&1 || (apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq chromium chromium-driver > /dev/null)
dotnet build tests/Tests.vbproj -nologo -v:q
export MONO_IOMAP=all
status=0
timeout 1200 mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe tests/bin/Tests.dll -noappdomain -parallel none | tee tests/bin/output.txt || status=$?
summary=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' tests/bin/output.txt | tail -1)
if [ -n "$summary" ]; then
    set -- $(echo "$summary" | tr -dc '0-9 ')
    echo "$(( $1 - $2 - $3 - $4 )) passed, $(( $2 + $3 )) failed, $4 skipped"
fi
exit $status
