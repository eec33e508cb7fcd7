#!/bin/bash
# Printer stand-in set-up (not part of the program): the program prints through CUPS, and a
# CUPS-PDF printer stands in for the real printer. Needs Debian's cups and printer-driver-cups-pdf;
# run as root. Starts cupsd if it is not running, adds the printer "PDF" if it is missing and makes
# it the default. Each printed job lands as a PDF file in /root/PDF.
set -euo pipefail
pgrep -x cupsd > /dev/null || /usr/sbin/cupsd
for i in $(seq 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.1; done
lpstat -p PDF > /dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E
lpadmin -d PDF
