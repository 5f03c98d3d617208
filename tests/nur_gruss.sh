#!/bin/sh
# A device that greets when the program raises DTR and then never sends its data.
head -c 1 >/dev/null
printf 'Lichtcomputer\r\n'
cat >/dev/null
