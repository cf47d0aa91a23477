#!/bin/sh
# The printer: starts CUPS and makes a PDF queue (cups-pdf) the default printer, so the program
# reads a real page and File > Print lands as a PDF file in $HOME/PDF.
pgrep -x cupsd >/dev/null || cupsd
for try in 1 2 3 4 5 6 7 8 9 10; do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 1; done
lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpoptions -d PDF >/dev/null
