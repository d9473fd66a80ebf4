#!/bin/sh
# Stand-in for the Windows lftp.exe that the program runs as .\lftp\lftp.exe: turns the backslashes
# of its arguments into slashes and runs Debian's lftp. The build copies it to lftp/lftp.exe.
for arg do
    shift
    set -- "$@" "$(printf '%s' "$arg" | tr '\\' '/')"
done
exec lftp "$@"
