#!/bin/bash
# Writes the pages' string resource as a .res file ($1): Win32 resource 101 of type 0xEBB whose
# bytes hold each page's markup file at the offset its page class reads: ClientCompanyadd at 0,
# Countrylist at 14359. Bytes that no page reads are spaces.
set -e
cd "$(dirname "$0")"
le32() { printf "\\x$(printf %02x $(($1 & 255)))\\x$(printf %02x $(($1 >> 8 & 255)))\\x$(printf %02x $(($1 >> 16 & 255)))\\x$(printf %02x $(($1 >> 24 & 255)))"; }
block() { # file, offset, size
  [ "$(stat -c %s "$1")" = "$3" ] || { echo "$1 must be $3 bytes" >&2; exit 1; }
  head -c $(($2 - $(stat -c %s "$data"))) /dev/zero | tr '\0' ' ' >> "$data"
  cat "$1" >> "$data"
}
data=$(mktemp)
block ClientCompanyadd.aspx.markup 0 3170
block Countrylist.aspx.markup 14359 1393
size=$(stat -c %s "$data")
mkdir -p "$(dirname "$1")"
{
  le32 0; le32 32; printf '\xff\xff\x00\x00\xff\xff\x00\x00'; head -c 16 /dev/zero
  le32 "$size"; le32 32; printf '\xff\xff\xbb\x0e\xff\xff\x65\x00'; le32 0; printf '\x30\x00\x00\x00'; le32 0; le32 0
  cat "$data"
  head -c $(((4 - size % 4) % 4)) /dev/zero
} > "$1"
rm -f "$data"
