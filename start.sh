#!/usr/bin/env bash
# Starts the built program (./build.sh first) on $DISPLAY, or under Xvfb where there is none: ./start.sh [rdp] [primary]
cd "$(dirname "$0")"
. stubs/env.sh
cd src/bin/Debug/net48   # the program's folder, where build.sh lays the Client Center shortcut
run=(mono SystemQueryTool.exe "$@")
if [ -n "${DISPLAY:-}" ]; then exec "${run[@]}"; else exec xvfb-run -a -s "-screen 0 1024x768x24" "${run[@]}"; fi
