#!/bin/bash
# Stand-in for the TARGET 3001! program. Library Loader talks to it through the clipboard:
#   $CF_TARGET_CAT_REQ  is answered with the component categories in categories.txt beside it
#                       ("$CAT <name>" and "$SUB <name> <id>" lines, CR LF between them);
#   $CF_TARGET_CXF ...  (a part handed over by processdownload) is kept in received/.
here="$(cd "$(dirname "$0")" && pwd)"
mkdir -p "$here/received"
last=""
while sleep 0.2; do
    text="$(xsel --clipboard --output 2>/dev/null)" || continue
    [ "$text" = "$last" ] && continue
    last="$text"
    case "$text" in
        '$CF_TARGET_CAT_REQ')
            sed "s/$/\r/" "$here/categories.txt" | xsel --clipboard --input
            last="$(xsel --clipboard --output 2>/dev/null)" ;;
        '$CF_TARGET_CXF'*)
            printf '%s\n' "$text" > "$here/received/$(date +%s%N).cxf" ;;
    esac
done
