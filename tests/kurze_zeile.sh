#!/bin/sh
# A device whose data hold the line "K:2:5", cut short before its value.
head -c 1 >/dev/null
printf 'Lichtcomputer\r\n'
head -c 15 >/dev/null
printf 'Modus:2\r\nModus_k2:1\r\nZaehlerk2_max:38\r\nMax_schritte_k2:129\r\nK:2:5\r\nEnde\r\nFertig\r\n'
cat >/dev/null
