#!/usr/bin/env bash
# Builds and starts the demo program, with what it needs: Mono, the printer queue, and Xvfb when no
# DISPLAY is set.
set -e
cd "$(dirname "$0")"
command -v mono >/dev/null || { apt-get update -qq; DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-devel; }
./printer-queue.sh
dotnet build -v q PaperizeDialogDemo/src/PaperizeDialogDemo.vbproj
exe=PaperizeDialogDemo/src/bin/Debug/net48/PaperizeDialogDemo.exe
if [ -n "${DISPLAY:-}" ]; then exec mono "$exe"; fi
command -v xvfb-run >/dev/null || DEBIAN_FRONTEND=noninteractive apt-get install -y -qq xvfb xauth
exec xvfb-run -a -s "-screen 0 1280x900x24" mono "$exe"
