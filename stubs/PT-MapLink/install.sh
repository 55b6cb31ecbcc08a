#!/bin/sh
# Install step of the stand-in for the PT-MapLink mapping program: builds PT-MapLink.exe into a
# folder (default $HOME/PT-MapLink/), adds the MapLinks.xml and DataSources.xml that ArboretumDB
# loads and extends (it cannot create them), and records the folder in Mono's registry
# (HKLM\SOFTWARE\BelleRen\PT-MapLink, value Path).
# Mono keeps HKLM in /etc/mono/registry/LocalMachine: readable by every user, writable only by root,
# so run this as root.
# Usage: install.sh [folder]
set -e
here=$(cd "$(dirname "$0")" && pwd)
dest=${1:-$HOME/PT-MapLink}
mkdir -p "$dest"
dest=$(cd "$dest" && pwd)

# Build from a copy so no bin/obj folders are left in the source tree.
work=$(mktemp -d)
trap 'rm -rf "$work"' EXIT
cp "$here/PT-MapLink.vbproj" "$here/PT-MapLink.vb" "$work/"
dotnet build "$work/PT-MapLink.vbproj" -nologo -v q -c Release -o "$dest"

[ -f "$dest/MapLinks.xml" ] || printf '<?xml version="1.0" encoding="utf-8"?>\n<MapLinks>\n</MapLinks>\n' > "$dest/MapLinks.xml"
[ -f "$dest/DataSources.xml" ] || printf '<?xml version="1.0" encoding="utf-8"?>\n<DataSources>\n</DataSources>\n' > "$dest/DataSources.xml"

mono "$dest/PT-MapLink.exe" --install
