#!/usr/bin/env bash
# Starts TalveVex with Mono after the build. Where no DISPLAY is set it first brings up a
# stand-in desktop: Xvfb with a system tray (trayer), and a CUPS server with a PDF printer
# queue (printed pages land as PDF files in ~/PDF).
cd "$(dirname "$0")"
if [ -z "$DISPLAY" ]; then
  export DISPLAY=:99
  Xvfb :99 -screen 0 1280x800x24 -nolisten tcp >/dev/null 2>&1 &
  sleep 2
  trayer --edge top --align right --widthtype pixel --width 100 --height 24 >/dev/null 2>&1 &
fi
lpstat -r >/dev/null 2>&1 || cupsd
for i in $(seq 20); do lpstat -r >/dev/null 2>&1 && break; sleep 0.5; done
lpstat -p PDF >/dev/null 2>&1 || { lpadmin -p PDF -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd -E; lpoptions -d PDF >/dev/null; }
# The program writes its paths with backslashes
MONO_IOMAP=all exec mono src/bin/Debug/net48/TalveVex.exe
