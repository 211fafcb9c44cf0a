#!/bin/sh
# Builds the editor and its stand-ins, then starts it under Mono; file arguments are opened.
. "$(dirname "$0")/stubs/env.sh"
dotnet build "$stubs/../src" -nologo -v q || exit 1
for arg in "$@"; do set -- "$@" "$(realpath -m "$arg")"; shift; done
exec mono "$stubs/../src/bin/Debug/net48/SHARScriptHelper.exe" "$@"
