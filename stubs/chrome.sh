#!/usr/bin/env bash
# Stand-in for Google Chrome on Windows: starts Debian's chromium headless with the switches
# that root needs, turning the Windows backslashes of the program's paths into slashes.
args=()
for a in "$@"; do args+=("${a//\\//}"); done
exec chromium --no-sandbox --disable-gpu --no-first-run --disable-background-networking \
  --disable-component-update --disable-sync --user-data-dir="$(mktemp -d)" \
  --no-pdf-header-footer "${args[@]}"
