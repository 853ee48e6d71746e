#!/usr/bin/env bash
# Builds if needed and starts the program under Mono (under xvfb-run when there is no display).
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
exe=001_egrep/src/bin/Release/net48/egrep.exe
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
xvfb=""
if [ -z "${DISPLAY:-}" ]; then xvfb="xvfb-run -a"; fi
exec $xvfb mono "$exe" "$@"
