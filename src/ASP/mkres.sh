#!/bin/bash
# Writes the page's string resource (text file $1) into the Win32 .res file $2: an empty entry,
# then the text as the resource named 101 of type 0xEBB, language 0, which ReadStringResource reads.
le32() { for s in 0 8 16 24; do printf "\\$(printf %03o $((($1 >> s) & 255)))"; done; }
zeros16() { printf '\0\0\0\0\0\0\0\0\0\0\0\0\0\0\0\0'; }
mkdir -p "$(dirname "$2")"
{
  le32 0; le32 32; printf '\377\377\0\0\377\377\0\0'; zeros16
  le32 "$(wc -c < "$1")"; le32 32; printf '\377\377\273\016\377\377\145\0'; zeros16
  cat "$1"
} > "$2"
