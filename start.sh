#!/usr/bin/env bash
# Starts the built program (./build.sh first) on $DISPLAY, or under Xvfb where there is none: ./start.sh [rdp] [primary]
cd "$(dirname "$0")"
. stubs/env.sh
run=(mono src/bin/Debug/net48/SystemQueryTool.exe "$@")
if [ -n "${DISPLAY:-}" ]; then exec "${run[@]}"; else exec xvfb-run -a -s "-screen 0 1024x768x24" "${run[@]}"; fi
