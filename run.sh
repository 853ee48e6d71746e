#!/usr/bin/env bash
# Builds if needed and starts the program under Mono (under xvfb-run when there is no display).
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
exe=001_egrep/src/bin/Release/net48/egrep.exe
if [ ! -f 001_egrep/src/obj/project.assets.json ] || ! grep -q egrep.vbproj egrep.sln; then
  echo "The program (001_egrep) does not build yet; see README.md." >&2
  exit 1
fi
[ -f "$exe" ] || dotnet build egrep.sln -c Release -nologo -v q || exit 1
xvfb=""
if [ -z "${DISPLAY:-}" ]; then xvfb="xvfb-run -a"; fi
exec $xvfb mono "$exe" "$@"
