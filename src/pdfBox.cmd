#!/bin/bash
# Stand-in for the PDF merge tool pdfBox.cmd that CM1 and CM1_1 run as `.\pdfBox.cmd` from the
# current folder: joins the PDFs named by its arguments, in order, into the last argument, with
# pdfunite (Debian poppler-utils). The output may also be one of the inputs (the callers pass
# print.pdf back in together with the next files); it is replaced only when the merge succeeds.
# pdfunite refuses encrypted files, also those that open without a password and only restrict
# printing or editing, so each of those is first rewritten without encryption by pdftocairo.
set -euo pipefail

if [ "$#" -lt 2 ]; then
    echo "usage: pdfBox.cmd input.pdf... output.pdf" >&2
    exit 2
fi

out="${!#}"
inputs=("${@:1:$#-1}")

for f in "${inputs[@]}"; do
    if [ ! -f "$f" ]; then
        echo "pdfBox.cmd: no such file: $f" >&2
        exit 1
    fi
done

outdir="$(dirname -- "$out")"
mkdir -p -- "$outdir"
tmp="$outdir/.pdfBox.$$.pdf"
trap 'rm -f -- "$outdir"/.pdfBox.$$.*' EXIT

for i in "${!inputs[@]}"; do
    if pdfinfo -- "${inputs[$i]}" 2>/dev/null | grep '^Encrypted: *yes' >/dev/null; then
        pdftocairo -pdf -- "${inputs[$i]}" "$outdir/.pdfBox.$$.$i.pdf"
        inputs[$i]="$outdir/.pdfBox.$$.$i.pdf"
    fi
done

if [ "${#inputs[@]}" -eq 1 ]; then
    cp -- "${inputs[0]}" "$tmp"
else
    pdfunite "${inputs[@]}" "$tmp"
fi
mv -f -- "$tmp" "$out"
