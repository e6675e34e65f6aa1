#!/usr/bin/env bash
# Machine setup for the stand-in of the operator's TISS ZIP web service (run as root, idempotent):
# - points wsp.orizonbrasil.com.br at this machine (/etc/hosts);
# - makes, with openssl, a root CA trusted by Mono, the stand-in's server certificate issued by it,
#   and a stand-in for the plugged-in token: a certificate issued by the same CA, with its private
#   key, in the current user's personal store for Mono (token.pfx, password "galdador"), and an
#   empty CRL of the CA in the user's CA store;
# - makes the pt_BR.ISO-8859-1 locale (Encoding.Default 1252, as on the Windows hosts).
# The files go to $GALDADOR_CERTS (default /var/lib/galdador-stubs).
set -euo pipefail
dir="${GALDADOR_CERTS:-/var/lib/galdador-stubs}"
senha=galdador

grep -q 'wsp\.orizonbrasil\.com\.br' /etc/hosts || echo '127.0.0.1 wsp.orizonbrasil.com.br' >> /etc/hosts

locale -a | grep -qi '^pt_BR\.iso88591$' || localedef -i pt_BR -f ISO-8859-1 pt_BR.ISO-8859-1

mkdir -p "$dir"
cd "$dir"
if [ ! -f token.pfx ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/O=Galdador/CN=AC Raiz Galdador" \
    -addext basicConstraints=critical,CA:true -addext keyUsage=critical,keyCertSign,cRLSign \
    -keyout ca.key -out ca.pem 2>/dev/null
  emite() { # nome subject extensões
    openssl req -newkey rsa:2048 -nodes -subj "$2" -keyout "$1.key" -out "$1.csr" 2>/dev/null
    openssl x509 -req -in "$1.csr" -CA ca.pem -CAkey ca.key -CAcreateserial -days 825 -out "$1.pem" \
      -extfile <(printf '%s\n' "$3") 2>/dev/null
    openssl pkcs12 -export -inkey "$1.key" -in "$1.pem" -passout "pass:$senha" -out "$1.pfx" \
      -certpbe PBE-SHA1-3DES -keypbe PBE-SHA1-3DES -macalg sha1
  }
  emite servidor "/O=Galdador/CN=wsp.orizonbrasil.com.br" \
    "subjectAltName=DNS:wsp.orizonbrasil.com.br
extendedKeyUsage=serverAuth"
  emite token "/O=Galdador/CN=Token Galdador" \
    "keyUsage=critical,digitalSignature,nonRepudiation,keyEncipherment
extendedKeyUsage=clientAuth,emailProtection"
  # An empty CRL of the CA, so Mono's chain checks find the token's revocation status.
  : > index.txt
  printf '[ca]\ndefault_ca=d\n[d]\ndatabase=index.txt\ndefault_md=sha256\ndefault_crl_days=3650\ncrl_extensions=e\n[e]\nauthorityKeyIdentifier=keyid:always\n' > ca.cnf
  openssl ca -gencrl -config ca.cnf -keyfile ca.key -cert ca.pem 2>/dev/null | openssl crl -outform DER -out ca.crl
fi

cert-sync --quiet --user ca.pem
certmgr -add -crl CA ca.crl >/dev/null
# certmgr lists serial numbers in reversed byte order
serial=$(openssl x509 -in token.pem -noout -serial | cut -d= -f2 | fold -w2 | tac | tr -d '\n')
if ! certmgr -list -c My 2>/dev/null | grep -qi "Serial Number: *$serial"; then
  certmgr -add -c -p "$senha" My token.pfx >/dev/null
  certmgr -importKey -c -p "$senha" My token.pfx >/dev/null
fi
