#!/bin/bash
# Printer stand-in: a raw CUPS queue POS whose jobs socat appends to /tmp/printer/POS.out
# (PrintDocument output arrives as PostScript, clsLinePrinter's bytes as they were sent).
mkdir -p /tmp/printer && touch /tmp/printer/POS.out
pgrep -f "TCP-LISTEN:9100" >/dev/null || setsid socat -u TCP-LISTEN:9100,bind=127.0.0.1,reuseaddr,fork OPEN:/tmp/printer/POS.out,creat,append </dev/null >/dev/null 2>&1 &
pgrep -x cupsd >/dev/null || cupsd
until lpstat -r 2>/dev/null | grep -q 'scheduler is running'; do sleep 0.2; done
lpstat -p POS >/dev/null 2>&1 || { lpadmin -p POS -E -v socket://127.0.0.1:9100 && lpadmin -d POS; }
