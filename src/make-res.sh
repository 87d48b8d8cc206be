#!/usr/bin/env bash
# Writes the page's string resource (text file $1) as a Win32 .res file ($2): an empty entry,
# then one entry of type 0xEBB, name 101, neutral language, holding the text's bytes.
set -euo pipefail
size=$(stat -c %s "$1")
le32() { printf '\\x%02x\\x%02x\\x%02x\\x%02x' $(($1 & 255)) $(($1 >> 8 & 255)) $(($1 >> 16 & 255)) $(($1 >> 24 & 255)); }
{
  printf '\x00\x00\x00\x00\x20\x00\x00\x00\xff\xff\x00\x00\xff\xff\x00\x00'
  printf '\x00\x00\x00\x00\x00\x00\x00\x00\x00\x00\x00\x00\x00\x00\x00\x00'
  printf "$(le32 "$size")"
  printf '\x20\x00\x00\x00\xff\xff\xbb\x0e\xff\xff\x65\x00'
  printf '\x00\x00\x00\x00\x30\x00\x00\x00\x00\x00\x00\x00\x00\x00\x00\x00'
  cat "$1"
} > "$2"
