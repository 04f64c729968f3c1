#!/usr/bin/env bash
# Builds everything, starts the TerminalMgr server replacement (port 7070, its sample data) and then
# the client, under xvfb-run where there is no display. The server stops when the client closes.
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/TerminalMgrClient.sln" -nologo -v q
export MONO_IOMAP=all MONO_REGISTRY_PATH="$here/stubs/Registry"
# Mono runs a managed program that it finds by name from the working folder, so regedit's stand-in goes there.
cp "$here/stubs/HostStandIn/bin/Debug/net48/regedit.exe" "$here/src/bin/Debug/net48/"
mono "$here/stubs/TerminalMgrServer/bin/Debug/net48/TerminalMgrServer.exe" 7070 &
trap "kill $! 2>/dev/null" EXIT
cd "$here/src/bin/Debug/net48"
if [ -n "${DISPLAY:-}" ]; then mono TerminalMgrClient.exe; else xvfb-run -a -s "-screen 0 1024x768x24" mono TerminalMgrClient.exe; fi
