#!/bin/bash
# Sets up what is missing (Debian packages), builds the program and the tests into build/, and
# runs the tests under Mono and Xvfb with a HOME of their own. Arguments pick tests by name.
set -e
cd "$(dirname "$0")"
need=""
for p in mono-complete xvfb xauth sqlite3 xdg-utils x11-utils fp-utils xchm; do dpkg -s $p >/dev/null 2>&1 || need="$need $p"; done
if [ -n "$need" ]; then apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y $need; fi
dotnet build tests/Tests.vbproj -o build -nologo -clp:ErrorsOnly
export HOME=$(mktemp -d) MONO_IOMAP=all
xvfb-run -a -s "-screen 0 1280x1024x24" mono build/Tests.exe "$@"
