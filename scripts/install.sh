#!/usr/bin/env bash
# One-time setup of a Debian machine: Mono, Xvfb, libgdiplus, SQLite and xdg-utils.
set -eu
need=""
for p in mono-complete xvfb x11-utils xdotool libgdiplus sqlite3 xdg-utils; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  SUDO=""; [ "$(id -u)" -eq 0 ] || SUDO=sudo
  $SUDO apt-get update
  DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y $need
fi
