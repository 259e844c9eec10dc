#!/bin/sh
# Stand-in FTP server for BradaTo's ftp:// export targets (clsFTPUpload): Debian's python3-pyftpdlib
# on 127.0.0.1 with one user who may write into the served folder.
#   stubs/servers/ftp_server.sh [port] [folder] [user] [password]   (defaults: 2121 /tmp/bradato_ftp bradato bradato)
PORT="${1:-2121}"; DIR="${2:-/tmp/bradato_ftp}"; USER_NAME="${3:-bradato}"; PASS="${4:-bradato}"
mkdir -p "$DIR"
exec /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p "$PORT" -w -d "$DIR" -u "$USER_NAME" -P "$PASS"
