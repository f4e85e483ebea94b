#!/usr/bin/env bash
# Starts TOOL ALL IN ONE with the stand-ins of stubs/: under Xvfb, or on DISPLAY when one is set.
# RUN (default ./run) holds the run: RUN/phone.txt is the phone, RUN/work the working folder.
# TOOL_SERVED (default stubs/served) is the folder the download servers serve.
set -e
root=$(cd "$(dirname "$0")" && pwd)
for built in src/bin/Debug/net48/TOOLALLINONE.exe stubs/{cmd/bin/Debug/net48/cmd,phone/bin/Debug/net48/phone,web/bin/Debug/net48/web}.exe; do
  [ -f "$root/$built" ] || { dotnet build "$root/TOOLALLINONE.slnx"; break; }
done
RUN=$(mkdir -p "${RUN:-$root/run}" && cd "${RUN:-$root/run}" && pwd)
export TOOL_SERVED=${TOOL_SERVED:-$root/stubs/served}
. "$root/stubs/stand-ins.sh"
cd "$RUN/work"
mono "$root/src/bin/Debug/net48/TOOLALLINONE.exe" < /dev/null
