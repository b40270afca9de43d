#!/usr/bin/env bash
# Starts priteTor in the Word stand-in (stubs/WordHost) under Mono: bash stubs/start.sh [document]
# It builds the host when needed, then runs it with MONO_IOMAP=all (the code's backslash paths),
# stubs/ on PATH (explorer.exe stands in for Explorer) and from the folder run/, which holds a
# directory "C:" standing in for drive C.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
doc=()
[ $# -gt 0 ] && doc=("$(realpath "$1")")
host="$root/stubs/WordHost/bin/Debug/net48/WordHost.exe"
if [ ! -f "$host" ] || [ -n "$(find "$root/src" "$root/stubs" -newer "$host" \( -name '*.vb' -o -name '*.resx' -o -name '*.vbproj' \) -print -quit)" ]; then
  dotnet build "$root/stubs/WordHost/WordHost.vbproj" -nologo -v q -clp:NoSummary >&2
fi
mkdir -p "$root/run/C:"
cd "$root/run"
PATH="$root/stubs:$PATH" MONO_IOMAP=all exec mono "$host" "${doc[@]}"
