#!/usr/bin/env bash
# Starts and stops the stand-ins that the program and the tests talk to on 127.0.0.1:
#   the trading server (stubs/TradingServer, HTTP on the port the program's connection settings name,
#   default 8085 from data/server.txt) and the foreign-indices web service (stubs/IndicesService, port 8086,
#   the default of 015_ReadIndices' setting ReadIndices_ForeinExhReaderWS_Service).
# Usage:
#   stubs/TradingServer/start.sh start [--app <program folder>]        start both in the background
#   stubs/TradingServer/start.sh stop                                   stop what start started
#   stubs/TradingServer/start.sh run [--app <program folder>] -- <command...>
#                                                                      start, run the command, stop; exits with its status
# --app: the folder holding the program's CurrentConnSettings.txt, Settings.txt and ports files; the trading server listens on the
# ports they name (SERVER, INTERACTIVEIP). Each stand-in is built first if its exe is missing.
set -uo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
root="$(cd "$here/../.." && pwd)"
run="$here/.run"
indices_port="${INDICES_PORT:-8086}"

build_if_missing() {  # $1 project file, $2 exe
  [ -f "$2" ] || dotnet build -nologo -v q "$1" >/dev/null || { echo "start.sh: build of $1 failed" >&2; return 1; }
}

wait_for() {  # $1 log file, $2 text
  for _ in $(seq 1 150); do grep -q "$2" "$1" 2>/dev/null && return 0; sleep 0.2; done
  echo "start.sh: no '$2' in $1:" >&2; cat "$1" >&2; return 1
}

start() {
  local app_args=()
  if [ "${1:-}" = "--app" ]; then app_args=(--app "$2"); fi
  stop_all >/dev/null 2>&1
  mkdir -p "$run"
  build_if_missing "$here/TradingServer.vbproj" "$here/bin/Debug/TradingServer.exe" || return 1
  build_if_missing "$root/stubs/IndicesService/IndicesService.vbproj" "$root/stubs/IndicesService/bin/Debug/IndicesService.exe" || return 1
  mono "$here/bin/Debug/TradingServer.exe" "${app_args[@]}" >"$run/TradingServer.log" 2>&1 &
  echo $! >"$run/TradingServer.pid"
  mono "$root/stubs/IndicesService/bin/Debug/IndicesService.exe" --port "$indices_port" >"$run/IndicesService.log" 2>&1 &
  echo $! >"$run/IndicesService.pid"
  wait_for "$run/TradingServer.log" "listening" && wait_for "$run/IndicesService.log" "listening" || { stop_all; return 1; }
  cat "$run/TradingServer.log" "$run/IndicesService.log"
}

stop_all() {
  for f in "$run"/*.pid; do
    [ -f "$f" ] || continue
    pid="$(cat "$f")"
    kill "$pid" 2>/dev/null && wait "$pid" 2>/dev/null
    rm -f "$f"
  done
  return 0
}

case "${1:-}" in
  start) shift; start "$@" ;;
  stop) stop_all ;;
  run)
    shift; app=()
    if [ "${1:-}" = "--app" ]; then app=(--app "$2"); shift 2; fi
    [ "${1:-}" = "--" ] && shift
    start "${app[@]}" || exit 1
    "$@"; status=$?
    stop_all
    exit $status ;;
  *) sed -n '2,14p' "$0"; exit 2 ;;
esac
