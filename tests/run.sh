#!/usr/bin/env bash
# Builds the program and its tests, then runs every test under Mono (forms under Xvfb).
# Arguments are passed to the xunit console runner, e.g. tests/run.sh -method "*HistoryTests*".
set -eo pipefail
cd "$(dirname "$0")/.."
dotnet build Customers.slnx -v q -nologo
packages=$(dotnet nuget locals global-packages -l | sed "s/^global-packages: //")
runner=$(ls "$packages"xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
export MONO_IOMAP=all
export FONTCONFIG_FILE="$PWD/bin/fonts.conf"
cmd=(mono --debug "$runner" bin/tests/Customers.Tests.dll -noshadow -noappdomain -parallel none "$@")
if [ -z "$DISPLAY" ]; then cmd=(xvfb-run -a "${cmd[@]}"); fi
log=$(mktemp)
set +e
"${cmd[@]}" | tee "$log"
rc=${PIPESTATUS[0]}
set -e
# The plain closing line: N passed, N failed.
awk '/Total: /{gsub(",","");for(i=1;i<=NF;i++){if($i=="Total:")t=$(i+1);if($i=="Failed:")f=$(i+1);if($i=="Errors:")e=$(i+1)}} END{if(t!="")print t-f-e " passed, " f+e " failed"}' "$log"
exit $rc
