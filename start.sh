#!/usr/bin/env bash
# Builds the program and starts it the way it expects: from its output folder, which is its working
# folder (server.mdb, cmd, replace, counter), with MONO_IOMAP=all for its backslash paths, and the
# stand-in hosts it talks to.
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/src/App.vbproj" -nologo -v q
dotnet build "$here/stubs/internet/Internet.vbproj" -nologo -v q
cd "$here/src/bin/Debug/net48"
[ -f server.mdb ] || sqlite3 server.mdb < server.sql
mkdir -p cmd replace counter sites
# The FTP host of the upload job: a row's ftp is ftp://localhost:2121, user lftpgui, password
# lftpgui, and its サーバルート /<site host>; the files land in sites/<site host>.
/usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 2121 -u lftpgui -P lftpgui -d sites -w > ftp.log 2>&1 &
# The internet: the sites of that folder, their counters and the search and submission pages.
mono "$here/stubs/internet/bin/Debug/net48/Internet.exe" sites 8080 > internet.log 2>&1 &
trap 'kill $(jobs -p) 2> /dev/null' EXIT
export MONO_IOMAP=all PATH="$here/stubs:$PATH" http_proxy=http://127.0.0.1:8080/
mono App.exe
