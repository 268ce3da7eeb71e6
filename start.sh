#!/usr/bin/env bash
# Builds and starts the label designer: ./start.sh [label-file] [/D=n]
source "$(dirname "$0")/env.sh"
if [ -z "${DISPLAY:-}" ]; then
    display=:$((90 + RANDOM % 100))
    Xvfb "$display" -screen 0 1280x1024x24 >/dev/null 2>&1 &
    export DISPLAY=$display
    echo "Started Xvfb on DISPLAY=$DISPLAY"
fi
exec mono src/bin/Debug/net48/MidaDexLabelDesigner.exe "$@"
