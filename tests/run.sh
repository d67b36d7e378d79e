#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/TEXTUTILGRP01.Tests -nologo -v q
root=$(sed -n 's:.*<NuGetPackageRoot[^>]*>\(.*\)</NuGetPackageRoot>.*:\1:p' tests/TEXTUTILGRP01.Tests/obj/TEXTUTILGRP01.Tests.vbproj.nuget.g.props)
runner="$root/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
out=tests/TEXTUTILGRP01.Tests/bin/Debug/net48
rc=0
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$out/TEXTUTILGRP01.Tests.dll" -noshadow -xml "$out/results.xml" || rc=$?
total=$(grep -o 'total="[0-9]*"' "$out/results.xml" | head -1 | tr -dc 0-9)
failed=$(grep -o 'failed="[0-9]*"' "$out/results.xml" | head -1 | tr -dc 0-9)
echo "$((total - failed)) passed, $failed failed"
exit $rc
