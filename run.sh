#!/usr/bin/env bash
# Builds if needed and starts the program under Mono (under xvfb-run when there is no display).
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
exe=egrep/bin/Release/net48/egrep.exe
[ -f "$exe" ] || dotnet build egrep.sln -c Release -nologo -v q || exit 1
# The league web-service stand-in (stubs/LosServer) on 127.0.0.1:51886, the address of
# losConnection.dat. It serves a copy of the shipped data folder, made on the first run in
# stubs/LosServer/bin/run-data (uploads are stored there and kept; delete that folder to start afresh).
# Its log goes to stubs/LosServer/bin/losserver.log. It is stopped when the program ends.
los=stubs/LosServer/bin/Release/net48/LosServer.exe
[ -f "$los" ] || dotnet build stubs/LosServer/LosServer.csproj -c Release -nologo -v q || exit 1
losdata=stubs/LosServer/bin/run-data
[ -d "$losdata" ] || cp -r stubs/LosServer/data "$losdata"
mono "$los" "$losdata" --port 51886 >stubs/LosServer/bin/losserver.log 2>&1 &
lospid=$!
for _ in $(seq 50); do (: >/dev/tcp/127.0.0.1/51886) 2>/dev/null && break; sleep 0.2; done
# This shell's process id stays the program's after exec; the watcher ends the stand-in with it.
( while kill -0 $$ 2>/dev/null; do sleep 1; done; kill $lospid 2>/dev/null ) >/dev/null 2>&1 &
# The devices, all on this machine (each setting can be given from outside instead):
# - the sync store that the program binds (code: tcp://*:25125) stays on 127.0.0.1;
# - the online indicator (complement.sync heartbeat) checks the league stand-in above;
# - the update check looks in APPLIFE_UPDATE_FOLDER when that is set (a folder with version.txt or
#   version-named sub-folders), else it finds no update;
# - the clock stand-in (stubs/ClockBeacon, NetMQ PUB) runs on 127.0.0.1:${CLOCK_PORT:-5556} for
#   "Connect to clock system" (Ctrl+T); its log is stubs/ClockBeacon/bin/clock.log. It is stopped
#   when the program ends.
export COMPLEMENT_SYNC_BIND="${COMPLEMENT_SYNC_BIND:-tcp://127.0.0.1:25125}"
export COMPLEMENT_SYNC_PING_TARGET="${COMPLEMENT_SYNC_PING_TARGET:-127.0.0.1:51886}"
clock=stubs/ClockBeacon/bin/Release/net48/ClockBeacon.exe
[ -f "$clock" ] || dotnet build stubs/ClockBeacon/ClockBeacon.csproj -c Release -nologo -v q || exit 1
mono "$clock" -port "${CLOCK_PORT:-5556}" -start 00:00 -period 1 >stubs/ClockBeacon/bin/clock.log 2>&1 &
clockpid=$!
( while kill -0 $$ 2>/dev/null; do sleep 1; done; kill $clockpid 2>/dev/null ) >/dev/null 2>&1 &
xvfb=""
if [ -z "${DISPLAY:-}" ]; then xvfb="xvfb-run -a"; fi
exec $xvfb mono "$exe" "$@"
