#!/usr/bin/env bash
# Builds VOBJTool (incrementally) and starts it with mono, passing every option through.
# The stand-in tools of stubs/bin go on PATH; with no display the program runs under Xvfb.
here="$(cd "$(dirname "$0")" && pwd)"
exe="$here/src/bin/Debug/net48/VOBJTool.exe"
log=$(dotnet build "$here/src/App.vbproj" -nologo -v:q 2>&1) || { echo "$log" | grep -E "error" >&2; exit 1; }
export PATH="$here/stubs/bin:$PATH" MONO_IOMAP=all
if [ -z "$DISPLAY" ]; then
  exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$exe" "$@"
fi
exec mono "$exe" "$@"
