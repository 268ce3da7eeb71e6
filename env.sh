#!/usr/bin/env bash
# Sourced by test.sh and start.sh: installs what is missing, builds, and starts the CUPS PDF printer.
set -euo pipefail
cd "$(dirname "${BASH_SOURCE[0]}")"
export MONO_IOMAP=all
missing=""
for pkg in mono-complete xvfb libgdiplus cups printer-driver-cups-pdf openbox; do
    dpkg -s "$pkg" >/dev/null 2>&1 || missing="$missing $pkg"
done
if [ -n "$missing" ]; then
    echo "Installing:$missing"
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi
# The printer: CUPS with a cups-pdf queue named PDF as the default printer.
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
    /usr/sbin/cupsd
    for i in $(seq 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.2; done
fi
if ! lpstat -p PDF >/dev/null 2>&1; then
    lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
fi
lpadmin -d PDF
dotnet build src/App.vbproj -nologo -v q -clp:ErrorsOnly
