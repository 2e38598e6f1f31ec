#!/usr/bin/env python3
"""Writes a Win32 .res file holding one RCDATA entry of blanks, long enough for every
CreateResourceBasedLiteralControl(offset, size) in the given sources: the generated page classes'
static HTML was not shipped, so their string resource is a blank placeholder.
Usage: blankres.py OUT.res SOURCE_DIR..."""
import os, re, struct, sys

need = 0
for top in sys.argv[2:]:
    for dirpath, _, files in os.walk(top):
        for f in files:
            if f.endswith(('.cs', '.vb')):
                text = open(os.path.join(dirpath, f), encoding='utf-8', errors='replace').read()
                for a, b in re.findall(r'CreateResourceBasedLiteralControl\((\d+),\s*(\d+)', text):
                    need = max(need, int(a) + int(b))
data = b' ' * max(need, 1)

def entry(type_id, name_id, payload):
    header = struct.pack('<IIHHHHIHHII', len(payload), 32, 0xFFFF, type_id, 0xFFFF, name_id, 0, 0x30, 0, 0, 0)
    return header + payload + b'\0' * (-len(payload) % 4)

with open(sys.argv[1], 'wb') as out:
    out.write(struct.pack('<IIHHHHIHHII', 0, 32, 0xFFFF, 0, 0xFFFF, 0, 0, 0, 0, 0, 0))
    out.write(entry(10, 101, data))  # Mono finds the string resource by its name id, 101
