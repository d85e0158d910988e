#!/usr/bin/env bash
# Stand-in for the broker's FTP server of upgrades and downloads: a plain FTP server
# (Debian's python3-pyftpdlib) on 127.0.0.1 that serves the folder root/ beside this script.
# Before it starts, the folder Application_Version4/ is zipped into root/Application_Version4.zip,
# the file the upgrade downloader (031_UpgradeVersion) fetches; and root/Masters.zip, the masters of
# the full download (012_Downloads), is written by the broker stand-in from its contracts.
# Usage: stubs/FtpServer/run.sh [port]   (port also from FTP_PORT; default 2121)
# User and password: FTP_USER / FTP_PASSWORD, default upgrade / upgrade.
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
port="${1:-${FTP_PORT:-2121}}"
user="${FTP_USER:-upgrade}"
password="${FTP_PASSWORD:-upgrade}"
py=/usr/bin/python3   # Debian's python, where apt installs pyftpdlib

if ! $py -c "import pyftpdlib" 2>/dev/null; then
    sudo_cmd=""; [ "$(id -u)" -ne 0 ] && sudo_cmd="sudo"
    $sudo_cmd apt-get install -y python3-pyftpdlib >/dev/null
fi

mkdir -p "$here/root"
$py - "$here/Application_Version4" "$here/root/Application_Version4.zip" <<'PY'
import os, sys, zipfile
src, target = sys.argv[1], sys.argv[2]
with zipfile.ZipFile(target, "w", zipfile.ZIP_DEFLATED) as z:
    for folder, _, files in os.walk(src):
        if folder != src:   # a "name/" entry: the downloader makes a folder only from it
            z.write(folder, os.path.relpath(folder, src))
        for name in sorted(files):
            full = os.path.join(folder, name)
            z.write(full, os.path.relpath(full, src))
PY

broker="$here/../BrokerServer/bin/Debug/BrokerServer.exe"
if [ -f "$broker" ]; then
    mono "$broker" masters "$here/root/Masters.zip"
else
    echo "No Masters.zip: build stubs/BrokerServer first" >&2
fi

exec $py - "$here/root" "$port" "$user" "$password" <<'PY'
import sys
from pyftpdlib.authorizers import DummyAuthorizer
from pyftpdlib.handlers import FTPHandler
from pyftpdlib.servers import FTPServer
root, port, user, password = sys.argv[1], int(sys.argv[2]), sys.argv[3], sys.argv[4]


class Handler(FTPHandler):
    # The downloader asks for SIZE before any TYPE I; answer it as for a binary transfer.
    def ftp_SIZE(self, path):
        saved, self._current_type = self._current_type, "i"
        try:
            return FTPHandler.ftp_SIZE(self, path)
        finally:
            self._current_type = saved

authorizer = DummyAuthorizer()
authorizer.add_user(user, password, root, perm="elradfmw")
Handler.authorizer = authorizer
FTPServer(("127.0.0.1", port), Handler).serve_forever()
PY
