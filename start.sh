#!/usr/bin/env bash
# Builds the program and starts it the way it expects: from its output folder, which is its working
# folder (server.mdb, cmd, replace, counter), with MONO_IOMAP=all for its backslash paths.
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/src/App.vbproj" -nologo -v q
cd "$here/src/bin/Debug/net48"
[ -f server.mdb ] || sqlite3 server.mdb < server.sql
mkdir -p cmd replace counter
export MONO_IOMAP=all
exec mono App.exe
