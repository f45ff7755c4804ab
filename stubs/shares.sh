#!/usr/bin/env bash
# Stand-in for the admin share (\\NAME\C$) of each stand-in machine. Mono with MONO_IOMAP=all opens
# \\NAME\C$\x as /NAME/C$/x, so /NAME/C$ is made a link to the machine's drive folder in the stand-in
# data, DATA/drives/NAME/C, and so is /NAME/c$, since names here keep their case and the program spells
# the share both ways; this machine (LOCALHOST.xml) is reached under its host name. DATA is the first
# argument, else MANAGEPC_STUBDATA, else the copy beside the build. Run as root.
set -eu
data=$(cd "${1:-${MANAGEPC_STUBDATA:-$(dirname "$0")/../src/bin/Debug/stubdata}}" && pwd)
for f in "$data"/*.xml; do
  machine=$(basename "$f" .xml)
  [ "$machine" = directory ] && continue
  name=$machine
  [ "$name" = LOCALHOST ] && name=$(hostname)
  mkdir -p "$data/drives/$machine/C" "/$name"
  ln -sfn "$data/drives/$machine/C" "/$name/C\$"
  ln -sfn "$data/drives/$machine/C" "/$name/c\$"
done
