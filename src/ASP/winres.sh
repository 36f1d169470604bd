#!/bin/sh
# Packs a page's literal markup ($1) into a Win32 resource file ($2) as the string resource that
# ASP.NET's ReadStringResource reads: an empty entry, then type 0xEBB, id 101, with the markup as its data.
set -e
le32() {
    for bits in 0 8 16 24; do
        printf "\\$(printf %03o $(($1 >> bits & 255)))"
    done
}
size=$(wc -c < "$1")
{
    printf '\000\000\000\000\040\000\000\000\377\377\000\000\377\377\000\000'
    printf '\000\000\000\000\000\000\000\000\000\000\000\000\000\000\000\000'
    le32 "$size"
    printf '\040\000\000\000\377\377\273\016\377\377\145\000\000\000\000\000'
    printf '\060\000\000\000\000\000\000\000\000\000\000\000'
    cat "$1"
    printf '\000\000\000' | head -c $(((4 - size % 4) % 4))
} > "$2"
