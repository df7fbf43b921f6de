#!/usr/bin/env bash
# Stand-in for the Windows domain: a local Kerberos realm (Debian's krb5-kdc, krb5-admin-server,
# krb5-user), so that the client's Windows authentication (Integrated Security=SSPI) has a ticket
# to send. The SQL Server stand-in accepts the ticket without checking it.
#   eval "$(bash stubs/krb5-realm.sh [SQL Server port or instance name ...])"     (default 1433)
# Sets up the realm once in $KRB5_DIR (default .krb5 beside stubs/), with the SPNs that SQL Server
# registers: MSSQLSvc/localhost, and MSSQLSvc/localhost:<port or instance> for each one given (in
# lower case, as the client asks for them), starts krb5kdc on 127.0.0.1, runs kinit, and prints
# the KRB5_CONFIG and KRB5CCNAME exports.
set -euo pipefail
dir=${KRB5_DIR:-$(cd "$(dirname "$0")/.." && pwd)/.krb5}
realm=VALRADEX.TEST
kdcport=${KRB5_KDC_PORT:-17088}
mkdir -p "$dir"
export KRB5_CONFIG=$dir/krb5.conf KRB5_KDC_PROFILE=$dir/kdc.conf KRB5CCNAME=FILE:$dir/ccache
if [ ! -f "$dir/principal" ]; then
  cat > "$KRB5_CONFIG" <<CONF
[libdefaults]
  default_realm = $realm
  rdns = false
  dns_canonicalize_hostname = false
  dns_lookup_kdc = false
[realms]
  $realm = {
    kdc = 127.0.0.1:$kdcport
  }
CONF
  cat > "$KRB5_KDC_PROFILE" <<CONF
[kdcdefaults]
  kdc_listen = 127.0.0.1:$kdcport
  kdc_tcp_listen = 127.0.0.1:$kdcport
[realms]
  $realm = {
    database_name = $dir/principal
    key_stash_file = $dir/stash
    acl_file = $dir/kadm5.acl
  }
[logging]
  kdc = FILE:$dir/kdc.log
CONF
  kdb5_util create -s -r "$realm" -P "$(head -c 12 /dev/urandom | od -An -tx1 | tr -d ' \n')" >/dev/null
  kadmin.local -q "addprinc -pw valradex valradex@$realm" >/dev/null
fi
[ $# -gt 0 ] || set -- 1433
for spn in localhost "${@/#/localhost:}"; do
  kadmin.local -q "getprinc MSSQLSvc/${spn,,}@$realm" 2>/dev/null | grep -q Principal: ||
    kadmin.local -q "addprinc -randkey MSSQLSvc/${spn,,}@$realm" >/dev/null
done
if ! pgrep -f "krb5kdc -P $dir/" >/dev/null; then
  krb5kdc -P "$dir/kdc.pid" -n </dev/null >/dev/null 2>&1 &
fi
sleep 1
echo valradex | kinit "valradex@$realm" >/dev/null
echo "export KRB5_CONFIG=$KRB5_CONFIG KRB5CCNAME=$KRB5CCNAME"
