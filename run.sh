#!/usr/bin/env bash
# ./run.sh test : builds everything and runs all tests, on two side-by-side displays (Xorg's dummy
#                 driver, tests/two-displays.conf) unless a DISPLAY is set.
# ./run.sh      : starts TalveVex with Mono after that build; without a DISPLAY, on Xvfb with a
#                 system tray (trayer), or on those that an earlier start left running.
# Both make sure a CUPS server with a PDF printer queue runs (printed pages land in ~/PDF).
cd "$(dirname "$0")"
if [ -z "$DISPLAY" ]; then
  if [ "$1" = test ]; then
    export DISPLAY=:96
    Xorg :96 -config "$PWD/tests/two-displays.conf" -noreset -nolisten tcp -logfile /tmp/x96.log >/dev/null 2>&1 &
  else
    export DISPLAY=:99
    if ! xdotool search --classname trayer >/dev/null 2>&1; then
      Xvfb :99 -screen 0 1280x800x24 -nolisten tcp >/dev/null 2>&1 &
      sleep 2
      trayer --edge top --align right --widthtype pixel --width 100 --height 24 >/dev/null 2>&1 &
    fi
  fi
  sleep 3
fi
# lpstat -r answers 0 also when no scheduler runs
lpstat -r 2>/dev/null | grep -q 'is running' || cupsd
for i in $(seq 20); do lpstat -r 2>/dev/null | grep -q 'is running' && break; sleep 0.5; done
lpstat -p PDF >/dev/null 2>&1 || { lpadmin -p PDF -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd -E; lpoptions -d PDF >/dev/null; }
# The program writes its paths with backslashes
export MONO_IOMAP=all
if [ "$1" = test ]; then
  exec dotnet test tests/TalveVex.Tests
fi
exec mono src/bin/Debug/net48/TalveVex.exe
