#!/bin/bash
# Stands in for the Firebird server that the measuring device's software installs on Windows,
# which keeps its patients and findings (base\baseuser.fdb) and its preparations and groups
# (base\Basetune.fdb). Sets up Debian's Firebird 3.0 on 127.0.0.1:3050 with the one user the
# program connects as: surgeon / DB_PASSWORD, allowed to create databases (the stand-in for
# the device software, stubs/DeviceSoftware, creates its two databases as that user).
#
# Run as root. Idempotent: installs only what is missing, starts the server only when nothing
# listens on 127.0.0.1:3050, and CREATE OR ALTER USER / GRANT may run any number of times.
set -euo pipefail

FB_USER_NAME=surgeon
FB_USER_PASSWORD=DB_PASSWORD
FB_HOST=127.0.0.1
FB_PORT=3050
SYSDBA_FILE=/etc/firebird/3.0/SYSDBA.password

say() { echo "firebird-setup: $*"; }

if [ "$(id -u)" != 0 ]; then
    say "must run as root" >&2
    exit 1
fi

# 1. Packages.
missing=()
for pkg in firebird3.0-server firebird3.0-utils; do
    if ! dpkg-query -W -f='${Status}' "$pkg" 2>/dev/null | grep -q "install ok installed"; then
        missing+=("$pkg")
    fi
done
if [ ${#missing[@]} -gt 0 ]; then
    say "installing ${missing[*]}"
    export DEBIAN_FRONTEND=noninteractive
    apt-get update -q
    apt-get install -y -q "${missing[@]}"
else
    say "firebird3.0-server and firebird3.0-utils are installed"
fi

# 2. Server. The package cannot start its service here (no init system), so start the guard
#    as user firebird, the way the service would.
listening() { (exec 3<>"/dev/tcp/$FB_HOST/$FB_PORT") 2>/dev/null; }
if listening; then
    say "server already listening on $FB_HOST:$FB_PORT"
else
    say "starting fbguard"
    su -s /bin/sh firebird -c "/usr/sbin/fbguard -daemon -forever"
    for _ in $(seq 1 60); do
        listening && break
        sleep 0.5
    done
    if ! listening; then
        say "server does not listen on $FB_HOST:$FB_PORT after 30 s" >&2
        exit 1
    fi
    say "server listening on $FB_HOST:$FB_PORT"
fi

# 3. User. The security database refuses remote connections (RemoteAccess = false) and the
#    running server holds it exclusively, but user management and GRANT CREATE DATABASE work
#    from a connection to any database as SYSDBA: use a scratch database, dropped at the end.
sysdba_password=$(sed -n 's/^ISC_PASSWORD="\{0,1\}\([^"]*\)"\{0,1\}[[:space:]]*$/\1/p' "$SYSDBA_FILE")
if [ -z "$sysdba_password" ]; then
    say "no ISC_PASSWORD in $SYSDBA_FILE" >&2
    exit 1
fi
scratch=$(mktemp -d /tmp/firebird-setup.XXXXXX)
trap 'rm -rf "$scratch"' EXIT
chown firebird:firebird "$scratch"
chmod 700 "$scratch"

isql-fb -q -b -user SYSDBA -password "$sysdba_password" <<EOF
CREATE DATABASE '$FB_HOST/$FB_PORT:$scratch/setup.fdb';
CREATE OR ALTER USER $FB_USER_NAME PASSWORD '$FB_USER_PASSWORD';
GRANT CREATE DATABASE TO USER $FB_USER_NAME;
COMMIT;
DROP DATABASE;
EOF
say "user $FB_USER_NAME (password $FB_USER_PASSWORD) present, may create databases"

# 4. Check: the user creates and drops a database of its own.
isql-fb -q -b <<EOF
CREATE DATABASE '$FB_HOST/$FB_PORT:$scratch/check.fdb' USER '$FB_USER_NAME' PASSWORD '$FB_USER_PASSWORD' DEFAULT CHARACTER SET WIN1251;
DROP DATABASE;
EOF
say "checked: $FB_USER_NAME can create and drop a database"
