#!/usr/bin/env bash
# Installs and sets up what this machine lacks, starts the stand-ins in stubs/, then
# `bash run.sh test` builds and runs the tests and `bash run.sh start` builds and starts the
# program (on $DISPLAY, or under Xvfb where none is set).
set -euo pipefail
cd "$(dirname "$0")"
case "${1:-}" in test|start) ;; *) echo "usage: bash run.sh test|start" >&2; exit 2 ;; esac
missing=()
for package in mono-complete xvfb ca-certificates-mono openssl; do
  dpkg -s "$package" >/dev/null 2>&1 || missing+=("$package")
done
if [ ${#missing[@]} -gt 0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${missing[@]}" >/dev/null
fi

# The stand-in server's certificate, from a CA made here and trusted by Mono; its host names on loopback.
tls=/var/lib/stubs-tls
if [ ! -f "$tls/server.pfx" ]; then
  mkdir -p "$tls" && cd "$tls"
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=Stand-in CA" -keyout ca.key -out ca.crt 2>/dev/null
  openssl req -newkey rsa:2048 -nodes -subj "/CN=app.accounts.example" -keyout server.key -out server.csr 2>/dev/null
  printf 'subjectAltName=DNS:app.accounts.example,DNS:filter-vendor.example\n' > server.ext
  openssl x509 -req -in server.csr -CA ca.crt -CAkey ca.key -CAcreateserial -days 3650 -extfile server.ext -out server.crt 2>/dev/null
  openssl pkcs12 -export -legacy -in server.crt -inkey server.key -out server.pfx -passout pass:
  cp ca.crt /usr/local/share/ca-certificates/stubs-ca.crt
  update-ca-certificates >/dev/null 2>&1
  cd - >/dev/null
fi
grep -q "filter-vendor.example" /etc/hosts || echo "127.0.0.1 app.accounts.example filter-vendor.example" >> /etc/hosts

export STUBS_STATE=${STUBS_STATE:-/tmp/stubs-state} PATH="$PWD/stubs/bin:$PATH"
mkdir -p "$STUBS_STATE"
server=
if ! (exec 3<>/dev/tcp/127.0.0.1/443) 2>/dev/null; then
  dotnet build stubs/server -v q -nologo >/dev/null
  nohup mono stubs/server/bin/Debug/net48/Server.exe "$tls/server.pfx" stubs/download > "$tls/server.log" 2>&1 &
  server=$!
  for _ in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/443) 2>/dev/null && break; sleep 0.2; done
fi

if [ "$1" = test ]; then
  [ -z "$server" ] || trap 'kill $server' EXIT
  xvfb-run -a dotnet test tests
else
  dotnet build src -v q -nologo
  if [ -n "${DISPLAY:-}" ]; then mono src/bin/Debug/net48/BriviTec.exe
  else xvfb-run -a -s "-screen 0 1024x768x24" mono src/bin/Debug/net48/BriviTec.exe; fi
fi
