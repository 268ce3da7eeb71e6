#!/usr/bin/env bash
# Builds and starts the label designer: ./start.sh [label-file] [/D=n]
source "$(dirname "$0")/env.sh"
if [ -z "${DISPLAY:-}" ]; then
    display=:$((90 + RANDOM % 100))
    Xvfb "$display" -screen 0 1280x1024x24 >/dev/null 2>&1 &
    export DISPLAY=$display
    sleep 1
    openbox >/dev/null 2>&1 &
    echo "Started Xvfb on DISPLAY=$DISPLAY (window manager: openbox)"
fi
mkdir -p "$HOME/Desktop"  # the debug log goes to the desktop folder, which Windows always has
exec mono src/bin/Debug/net48/MidaDexLabelDesigner.exe "$@"
