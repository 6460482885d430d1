#!/usr/bin/env bash
# Builds and starts the program against the directory stand-in (slapd on localhost:389), with
# the browser stand-in on PATH. Uses the current X display, or an Xvfb of its own if none.
# slapd (and that Xvfb) are stopped by their own process ids when the program ends.
set -u
top=$(cd "$(dirname "$0")" && pwd)
run=$(mktemp -d /tmp/adaudit-run.XXXXXX)
xvfb_pid=""
cleanup() {
    bash "$top/stubs/ad/stop.sh" "$run/ad" >/dev/null 2>&1
    [ -n "$xvfb_pid" ] && kill "$xvfb_pid" 2>/dev/null && wait "$xvfb_pid" 2>/dev/null
    rm -rf "$run"
}
trap cleanup EXIT

dotnet build "$top/src/ADAudit.vbproj" -nologo -v q || exit 1
bash "$top/stubs/ad/start.sh" "$run/ad" || exit 1
if [ -z "${DISPLAY:-}" ]; then
    Xvfb -displayfd 3 -screen 0 1280x1024x24 -nolisten tcp 3>"$run/display" 2>"$run/xvfb.log" &
    xvfb_pid=$!
    # Xvfb writes its display number once it is ready; a cold first start can take a while.
    for _ in $(seq 600); do [ -s "$run/display" ] || ! kill -0 "$xvfb_pid" 2>/dev/null && break; sleep 0.1; done
    [ -s "$run/display" ] || { echo "Xvfb did not start:" >&2; cat "$run/xvfb.log" >&2; exit 1; }
    export DISPLAY=":$(cat "$run/display")"
fi
PATH="$top/stubs:$PATH" mono "$top/src/bin/Debug/net48/ADAudit.exe"
