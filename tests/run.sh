#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono and Xvfb with a fresh home folder.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build -nologo -v q -clp:ErrorsOnly AlarmStickies2.Tests.vbproj
# The runner and the program's folder are copied beside the tests, so that Application.StartupPath
# is a program folder that holds what CheckFiles and CopyUserFiles look for.
cp -r "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/. bin/Debug/net48/
cp -r ../src/bin/Debug/net48/. bin/Debug/net48/
home=$(mktemp -d)
out=$(mktemp)
set +e
HOME=$home MONO_IOMAP=all timeout 1800 xvfb-run -a -s "-screen 0 1280x1024x24" mono bin/Debug/net48/xunit.console.exe bin/Debug/net48/AlarmStickies2.Tests.dll -noshadow -parallel none | tee "$out"
rc=${PIPESTATUS[0]}
set -e
# The plain closing line: N passed, N failed.
awk '/^=== TEST EXECUTION SUMMARY ===/{s=1} s && /Total:/{gsub(",","");for(i=1;i<=NF;i++){if($i=="Total:")t=$(i+1);if($i=="Errors:")e=$(i+1);if($i=="Failed:")f=$(i+1);if($i=="Skipped:")k=$(i+1)}} END{if(t!="")printf "%d passed, %d failed, %d skipped\n", t-f-e-k, f+e, k}' "$out"
exit $rc
