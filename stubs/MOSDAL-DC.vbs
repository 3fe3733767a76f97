#!/bin/sh
# Stand-in for MOSDAL-DC.vbs, the Data Collection script that Windows Script Host runs on Windows.
# Gathers what it can of this machine into a new report folder in the current folder, then prints
# the folder's name. MOSDAL_SECONDS sets how long the run takes (5 seconds when unset).
report="MOSDAL-DC-Report-$(date +%Y%m%d-%H%M%S)-$$"
mkdir "$report"
uname -a > "$report/system.txt"
uname -n > "$report/hostname.txt"
date > "$report/date.txt"
sleep "${MOSDAL_SECONDS:-5}"
echo "MOSDAL Data Collection is complete. The report is in the folder $report"
