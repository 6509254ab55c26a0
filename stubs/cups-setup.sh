#!/usr/bin/env bash
# Stand-in printers for ChangeDefaultPrinter1: starts CUPS's scheduler when it isn't running and,
# when CUPS has no queue, adds three sample queues and makes one the default. The queues point
# at socket://127.0.0.1:9100; nothing is ever printed to them.
set -e
if ! lpstat -r 2>/dev/null | grep -q "scheduler is running"; then
  cupsd
  for i in $(seq 50); do lpstat -r 2>/dev/null | grep -q "scheduler is running" && break; sleep 0.2; done
fi
if ! lpstat -p >/dev/null 2>&1; then
  for q in Sample_Printer_A Sample_Printer_B Sample_Printer_C; do
    lpadmin -p "$q" -E -v socket://127.0.0.1:9100
  done
  lpoptions -d Sample_Printer_A >/dev/null
fi
lpstat -d
