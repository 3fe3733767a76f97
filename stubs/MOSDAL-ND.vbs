#!/bin/sh
# Stand-in for MOSDAL-ND.vbs REGION, the Network Diagnostics script that Windows Script Host runs
# on Windows. Writes the region it was given and this machine's own network setup into a new
# report folder in the current folder, reaching no other host, then prints the folder's name.
# MOSDAL_SECONDS sets how long the run takes (5 seconds when unset).
region="$1"
report="MOSDAL-ND-$region-Report-$(date +%Y%m%d-%H%M%S)-$$"
mkdir "$report"
echo "Region: $region" > "$report/region.txt"
uname -n > "$report/hostname.txt"
cat /proc/net/dev > "$report/interfaces.txt"
cat /proc/net/route > "$report/routes.txt"
cat /etc/resolv.conf > "$report/dns.txt"
sleep "${MOSDAL_SECONDS:-5}"
echo "MOSDAL Network Diagnostics for $region is complete. The report is in the folder $report"
