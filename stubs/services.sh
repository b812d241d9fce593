#!/bin/bash
# Starts the stand-ins the program and its tests need on this machine (one already running stays):
# the display (Xvfb :99), the receipt printer (CUPS with the cups-pdf queue "PDF" as the default,
# each job a PDF in ~/PDF) and the payment gateway (gateway.py on 127.0.0.1:8765).
cd "$(dirname "$0")"
(Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &)
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 40); do LC_ALL=C lpstat -r 2>/dev/null | grep -q "scheduler is running" && break; sleep 0.5; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E
lpadmin -d PDF
(python3 gateway.py >/dev/null 2>&1 &)
sleep 2
