#!/usr/bin/env bash
# Builds the program and its tests, starts the directory stand-in (slapd) and Xvfb, runs every
# test under Mono, and stops both again by their own process ids.
set -u
top=$(cd "$(dirname "$0")/.." && pwd)
run=$(mktemp -d /tmp/adaudit-tests.XXXXXX)
xvfb_pid=""
cleanup() {
    bash "$top/stubs/ad/stop.sh" "$run/ad" >/dev/null 2>&1
    [ -n "$xvfb_pid" ] && kill "$xvfb_pid" 2>/dev/null && wait "$xvfb_pid" 2>/dev/null
    rm -rf "$run"
}
trap cleanup EXIT

dotnet build "$top/tests/ADAudit.Tests/ADAudit.Tests.vbproj" -nologo -v q || exit 1
runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe) || exit 1

bash "$top/stubs/ad/start.sh" "$run/ad" || exit 1
# Xvfb writes its display number once it is ready (a cold first start can take a while);
# a display that does not answer gets one more Xvfb.
start_xvfb() {
    : >"$run/display"
    Xvfb -displayfd 3 -screen 0 1280x1024x24 -nolisten tcp 3>"$run/display" 2>>"$run/xvfb.log" &
    xvfb_pid=$!
    for _ in $(seq 600); do [ -s "$run/display" ] || ! kill -0 "$xvfb_pid" 2>/dev/null && break; sleep 0.1; done
    export DISPLAY=":$(cat "$run/display")"
    xdpyinfo >/dev/null 2>&1 && return 0
    kill "$xvfb_pid" 2>/dev/null; wait "$xvfb_pid" 2>/dev/null; xvfb_pid=""
    return 1
}
start_xvfb || start_xvfb || { echo "Xvfb did not start:" >&2; cat "$run/xvfb.log" >&2; exit 1; }
export PATH="$top/stubs:$PATH" XDG_OPEN_LOG="$run/xdg-open.log" ADAUDIT_RUN_DIR="$run"

mono "$runner" "$top/tests/ADAudit.Tests/bin/Debug/net48/ADAudit.Tests.dll" -noappdomain -parallel none -nocolor | tee "$run/results.txt"
status=${PIPESTATUS[0]}
grep -q "Total: " "$run/results.txt" || { echo "The runner stopped early; Xvfb's log:" >&2; cat "$run/xvfb.log" >&2; }
# The plain closing line: N passed, N failed.
awk -F'[:,]' '/Total: [0-9]+, Errors/ { t=$2; e=$4; f=$6; s=$8 } END { if (t != "") printf "%d passed, %d failed, %d skipped\n", t-e-f-s, e+f, s }' "$run/results.txt"
exit "$status"
