#!/usr/bin/env bash
# Builds the stand-ins of stubs/ and the whole suite into bin/.
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p bin/stubs
gcc -shared -fPIC -O2 -Wall -o bin/stubs/libwinstub.so stubs/winstub.c -lX11
lib="$PWD/bin/stubs/libwinstub.so"
{ sed '/<\/configuration>/d' /etc/mono/config
  grep '<dllmap' stubs/winstub.config | sed "s|@LIB@|$lib|"
  echo '</configuration>'; } > bin/mono.config
dotnet build Suite.slnx -nologo -v q -clp:ErrorsOnly
# The CAD host stand-in runs under a copy of Mono named Archicad, so that its process is listed
# under that name.
cp "$(readlink -f "$(command -v mono)")" bin/Archicad/Archicad
