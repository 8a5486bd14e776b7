#!/usr/bin/env bash
# Printer stand-in setup: CUPS with a cups-pdf queue "PDF" as the default printer; printed pages land as PDF files.
# Usage: stubs/printer/setup.sh        (idempotent; as root; no systemd needed)
# Output folder: $IXSADEX_PDF_DIR, default /tmp/ixsadex-pdf. The last line printed is that folder.
# Needs Debian's cups, printer-driver-cups-pdf (and poppler-utils to read the PDFs with pdftotext -layout).
set -euo pipefail

QUEUE=PDF
PDF_DIR=${IXSADEX_PDF_DIR:-/tmp/ixsadex-pdf}
INSTANCE=ixsadex                       # device cups-pdf:/ixsadex reads /etc/cups/cups-pdf-ixsadex.conf
CONF=/etc/cups/cups-pdf-$INSTANCE.conf
PPD=/usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd

for tool in cupsd lpadmin lpstat lpoptions; do
    command -v "$tool" >/dev/null || { echo "printer setup: $tool missing (apt-get install cups printer-driver-cups-pdf)" >&2; exit 1; }
done
[ -f "$PPD" ] || { echo "printer setup: $PPD missing (apt-get install printer-driver-cups-pdf)" >&2; exit 1; }

# The folder the PDFs land in: every user's jobs go to the same place.
mkdir -p "$PDF_DIR"
chmod 1777 "$PDF_DIR" 2>/dev/null || true

WANT_CONF="Out $PDF_DIR
AnonDirName $PDF_DIR
Label 1
UserUMask 0022
Grp lpadmin"
if [ ! -f "$CONF" ] || [ "$(cat "$CONF")" != "$WANT_CONF" ]; then
    printf '%s\n' "$WANT_CONF" > "$CONF"
fi

# Start the scheduler when it is not running (no systemd here; cupsd forks into the background).
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
    mkdir -p /run/cups /var/spool/cups/tmp
    cupsd </dev/null >/dev/null 2>&1
    for _ in $(seq 1 50); do
        lpstat -r 2>/dev/null | grep -q "is running" && break
        sleep 0.2
    done
    lpstat -r | grep -q "is running" || { echo "printer setup: cupsd did not start" >&2; exit 1; }
fi

# The queue, enabled and accepting jobs, made the server default and this user's default.
if ! lpstat -v "$QUEUE" 2>/dev/null | grep -q "cups-pdf:/$INSTANCE"; then
    lpadmin -p "$QUEUE" -E -v "cups-pdf:/$INSTANCE" -P "$PPD" 2>&1 | grep -v -i "deprecated" >&2 || true
fi
cupsenable "$QUEUE" 2>/dev/null || true
cupsaccept "$QUEUE" 2>/dev/null || true
lpadmin -d "$QUEUE"
lpoptions -d "$QUEUE" >/dev/null

lpstat -d -v "$QUEUE" >&2
echo "$PDF_DIR"
