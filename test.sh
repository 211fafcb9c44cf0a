#!/bin/sh
# Builds the editor, its stand-ins and the tests, then runs the tests under Mono (under Xvfb when
# no display is set), with the settings, the registry and the home folder in a new temporary folder.
[ -n "$DISPLAY" ] || exec xvfb-run -a -s "-screen 0 1280x1024x24" "$0" "$@"
. "$(dirname "$0")/stubs/env.sh"
dotnet build "$stubs/../tests" -nologo -v q || exit 1
home=$(mktemp -d)
HOME=$home XDG_CONFIG_HOME=$home/.config EXPLORER_LOG=$home/explorer.log \
  mono "$(find ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48 -name xunit.console.exe)" \
  "$stubs/../tests/bin/Debug/net48/SHARScriptHelper.Tests.dll" -noappdomain -parallel none "$@"
