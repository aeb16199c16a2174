#!/bin/bash
# Installs what a fresh Debian machine lacks to build, run and test the program (as root), and
# makes a PDF printer (CUPS with cups-pdf, writing to ~/PDF) the default printer for the Print
# buttons; the tests read the printed pages with pdftotext (poppler-utils).
set -e
export DEBIAN_FRONTEND=noninteractive
apt-get update
apt-get install -y --no-install-recommends mono-complete xvfb xauth sqlite3 cups printer-driver-cups-pdf poppler-utils
pgrep -x cupsd > /dev/null || /usr/sbin/cupsd
for i in $(seq 50); do lpstat -r > /dev/null 2>&1 && break; sleep 0.2; done
lpstat -p PDF > /dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
