#!/usr/bin/env bash
# Installs what the site, its build and its tests need and the machine lacks.
set -euo pipefail
cd "$(dirname "$0")/.."
packages="mono-complete mono-fastcgi-server4 nginx-light binutils-mingw-w64-x86-64 sqlite3 cpp"
missing=""
for p in $packages; do
    dpkg-query -W -f='${Status}' "$p" 2>/dev/null | grep -q "ok installed" || missing="$missing $p"
done
if [ -n "$missing" ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing
fi
# The page's scripts: jquery and jquery-idletimer, served from node_modules/ at the site root.
[ -d node_modules/jquery-idletimer ] || npm ci --no-audit --no-fund
