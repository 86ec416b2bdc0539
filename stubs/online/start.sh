#!/bin/bash
# Starts the online stand-in (StandIn.vb): maps the names of the servers MyLog talks to onto this
# machine in /etc/hosts, makes a certificate for them from a CA of its own that Mono then trusts,
# builds the stand-in and runs it on ports 80, 443 and 587 (as root). What the services receive
# goes to stubs/received/.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
work=$(mkdir -p "$here/../received" && cd "$here/../received" && pwd)
hosts="station.example myqsl.id www.qsl.net xmldata.qrz.com robot.hrdlog.net clublog.org www.eqsl.cc logbook.qrz.com smtp.gmail.com"
grep -q "MyLog stand-in" /etc/hosts || echo "127.0.0.1 $hosts # MyLog stand-in" >> /etc/hosts
if [ ! -f "$work/server.pfx" ]; then
  # The CA's name is new each time: Mono's store files a certificate under a hash of its name, and
  # cert-sync would keep an earlier CA of the same name in place of this one.
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=MyLog stand-in CA $(date +%s%N)" \
    -keyout "$work/ca.key" -out "$work/ca.pem" 2>/dev/null
  openssl req -newkey rsa:2048 -nodes -subj "/CN=MyLog stand-in" -keyout "$work/server.key" -out "$work/server.csr" 2>/dev/null
  echo "subjectAltName=$(printf 'DNS:%s,' $hosts | sed 's/,$//')" > "$work/san.ext"
  openssl x509 -req -in "$work/server.csr" -CA "$work/ca.pem" -CAkey "$work/ca.key" -CAcreateserial -days 3650 \
    -extfile "$work/san.ext" -out "$work/server.pem" 2>/dev/null
  openssl pkcs12 -export -passout pass: -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 \
    -inkey "$work/server.key" -in "$work/server.pem" -out "$work/server.pfx"
fi
# Mono then trusts this CA alone: cert-sync adds it, and a second run drops the earlier ones.
cert-sync --user "$work/ca.pem" >/dev/null && cert-sync --user "$work/ca.pem" >/dev/null
dotnet build "$here/OnlineStandIn.vbproj" -o "$work/bin" -v q -nologo
exec mono "$work/bin/OnlineStandIn.exe" "$here/accounts.txt" "$work/server.pfx" "$work"
