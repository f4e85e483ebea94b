#!/usr/bin/env bash
# Builds everything, then runs all the tests under Xvfb with the stand-ins of stubs/, in a new run
# folder: the tests make the phone (TOOL_PHONE) and the files served (TOOL_SERVED) they need.
set -e
root=$(cd "$(dirname "$0")" && pwd)
dotnet build "$root/TOOLALLINONE.slnx"
runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
RUN=$(mktemp -d)
export TOOL_SERVED=$RUN/served
unset DISPLAY
. "$root/stubs/stand-ins.sh"
# The tests run in the runner's process, whose settings read the .exe.config beside it: give it the program's.
cp -r "$(dirname "$runner")" "$RUN/runner"
cp "$root/src/bin/Debug/net48/TOOLALLINONE.exe.config" "$RUN/runner/xunit.console.exe.config"
cd "$RUN/work"
mono "$RUN/runner/xunit.console.exe" "$root/tests/bin/Debug/net48/TOOLALLINONE.Tests.dll" -noappdomain -parallel none "$@" < /dev/null
