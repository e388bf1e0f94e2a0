#!/usr/bin/env bash
# Stand-in for the Windows host that starts iProtect: sets what Windows would set and runs the
# built program under Mono, passing its arguments on; given a command (the README's test command),
# it runs that command in the same setting instead. Uses the display in DISPLAY, else Xvfb.
set -e
stubs=$(cd "$(dirname "$0")" && pwd)
export MONO_IOMAP=all PATH="$stubs:$PATH" SystemDrive="${SystemDrive:-$stubs/../.SystemDrive}"
# Windows names are case-blind and SysNative is System32: links make the program's spellings of
# the group policy folder one folder.
mkdir -p "$SystemDrive/Windows/System32/GroupPolicy/Machine"
ln -sfn Windows "$SystemDrive/WINDOWS"
ln -sfn System32 "$SystemDrive/Windows/SYSNATIVE"
ln -sfn GroupPolicy "$SystemDrive/Windows/System32/GROUPPOLICY"
ln -sfn Machine "$SystemDrive/Windows/System32/GroupPolicy/MACHINE"
case "$1" in
  dotnet) ;;
  *) set -- mono "$stubs/../src/bin/Debug/net48/iProtect.exe" "$@" ;;
esac
if [ -n "$DISPLAY" ]; then exec "$@"; else exec xvfb-run -a "$@"; fi
