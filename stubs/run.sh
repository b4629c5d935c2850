#!/bin/bash
# Stand-in for Windows sign-in and SQL Server: sets up a throwaway Kerberos realm (Debian's krb5
# packages) in a temp folder, so that "Integrated Security=True" signs in as it does on Linux,
# starts the SQL Server stand-in (stubs/SqlServer) on localhost:1433, runs the given command with
# the Kerberos variables set, and stops what it started.
# Usage: bash stubs/run.sh [--fresh] COMMAND...   (--fresh: a new database, removed afterwards)
set -e
here=$(cd "$(dirname "$0")" && pwd)
k=$(mktemp -d)
db=${FERRETERO_DB:-$here/Ferretero.db}
if [ "$1" = --fresh ]; then db=$k/Ferretero.db; shift; fi
export KRB5_CONFIG=$k/krb5.conf KRB5_KDC_PROFILE=$k/kdc.conf KRB5CCNAME=FILE:$k/cc
port=$((20000 + RANDOM % 10000))
cat > "$KRB5_CONFIG" <<CONF
[libdefaults]
 default_realm = NORTAVO.TEST
 dns_lookup_kdc = false
 dns_canonicalize_hostname = false
 rdns = false
[realms]
 NORTAVO.TEST = {
  kdc = 127.0.0.1:$port
 }
[domain_realm]
 localhost = NORTAVO.TEST
CONF
cat > "$KRB5_KDC_PROFILE" <<CONF
[kdcdefaults]
 kdc_ports = $port
 kdc_tcp_ports = $port
[realms]
 NORTAVO.TEST = {
  database_name = $k/principal
  key_stash_file = $k/stash
  acl_file = $k/kadm5.acl
 }
CONF
pids=
trap 'rc=$?; kill $pids 2>/dev/null; wait $pids 2>/dev/null || true; rm -rf "$k"; exit $rc' EXIT
trap 'exit 1' INT TERM
kdb5_util create -s -r NORTAVO.TEST -P "$RANDOM$RANDOM" >/dev/null
pw=$RANDOM$RANDOM
kadmin.local -q "addprinc -pw $pw $(id -un)" >/dev/null 2>&1
kadmin.local -q "addprinc -randkey MSSQLSvc/localhost" >/dev/null 2>&1
krb5kdc -n 2>/dev/null & pids="$!"
sleep 1
echo "$pw" | kinit "$(id -un)" >/dev/null 2>&1
dotnet build -v q --nologo "$here/SqlServer" -o "$here/SqlServer/bin/out" >/dev/null
dotnet "$here/SqlServer/bin/out/SqlServer.dll" "$db" "$here/../src/Ferretero.sql" & pids="$pids $!"
until (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; do kill -0 ${pids##* } || exit 1; sleep 0.2; done
"$@"
