#!/usr/bin/env bash
# Stand-in for a desktop's printers (a device, not rebuilt): starts Debian's CUPS when it is not
# running and adds two virtual PDF printers (printer-driver-cups-pdf), so that
# PrinterSettings.InstalledPrinters lists them under Mono.
set -e
running() { lpstat -r 2>/dev/null | grep -q "scheduler is running"; }
running || cupsd
for i in $(seq 1 30); do
    running && break
    sleep 1
done
running
for name in Inkjet_Buero Inkjet_Wohnzimmer; do
    lpadmin -p "$name" -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
done
lpstat -p
