# Sourced by start.sh and test.sh: builds the stand-ins for the Windows DLLs under the names the
# DllImports use, and sets the environment that Mono needs to run the editor.
stubs=$(cd "$(dirname "$0")" && pwd)/stubs
mkdir -p "$stubs/bin"
if [ ! -f "$stubs/bin/user32.dll" ] || [ "$stubs/winapi.c" -nt "$stubs/bin/user32.dll" ]; then
  gcc -shared -fPIC -o "$stubs/bin/user32.dll" "$stubs/winapi.c" -lgdiplus || exit 1
  for name in User32.dll shell32.dll uxtheme.dll; do cp "$stubs/bin/user32.dll" "$stubs/bin/$name"; done
fi
export LD_LIBRARY_PATH="$stubs/bin${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export PATH="$stubs:$PATH"
export MONO_IOMAP=all
