#!/usr/bin/env bash
# Starts the stand-in domain controller (OpenLDAP's slapd) on ldap://localhost:3890/ from a fresh
# database, and loads seed.ldif. A slapd that this script started before is stopped first.
set -euo pipefail
cd "$(dirname "$0")"
state=/tmp/thumbnailPhotoTool-ldap
if [ -f "$state/slapd.pid" ]; then
    kill "$(cat "$state/slapd.pid")" 2>/dev/null || true
    sleep 1
fi
rm -rf "$state"
mkdir -p "$state/db"
slapd -f slapd.conf -h ldap://localhost:3890/
for _ in $(seq 50); do
    ldapsearch -x -H ldap://localhost:3890/ -b "" -s base >/dev/null 2>&1 && break
    sleep 0.2
done
ldapadd -x -H ldap://localhost:3890/ -D "cn=admin,DC=example,DC=local" -w standin -f seed.ldif >/dev/null
