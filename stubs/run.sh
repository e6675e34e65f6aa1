#!/usr/bin/env bash
# Runs the project on this machine with the stand-in of the operator's service up (as root):
#   stubs/run.sh test    builds everything, starts the stand-in, runs every test, stops the stand-in
#   stubs/run.sh start   builds everything, starts the stand-in and opens EnvioTISS (needs a display)
#   stubs/run.sh exemplo ARGS...   the same, then runs the InteropGaldador host example with ARGS
set -euo pipefail
cd "$(dirname "$0")/.."
export GALDADOR_CERTS="${GALDADOR_CERTS:-/var/lib/galdador-stubs}" LANG=pt_BR.ISO-8859-1 DOTNET_CLI_UI_LANGUAGE=en
stubs/setup.sh
dotnet build Galdador.slnx -nologo -v q
dotnet stubs/TissZipStandIn/bin/Debug/net10.0/TissZipStandIn.dll "$GALDADOR_CERTS/servidor.pfx" galdador &
servico=$!
trap 'kill $servico 2>/dev/null' EXIT
for _ in $(seq 50); do
  (exec 3<>/dev/tcp/127.0.0.1/6200) 2>/dev/null && break
  kill -0 $servico || exit 1
  sleep 0.2
done
acao="$1"; shift
case "$acao" in
  test) dotnet test Galdador.slnx --no-build -nologo ;;
  start) mono Galdador.EnvioTISS/bin/Debug/net48/EnvioTISS.exe ;;
  exemplo) mono ExemploHost/bin/Debug/net48/ExemploHost.exe "$@" ;;
  *) echo "uso: $0 test|start|exemplo ..." >&2; exit 2 ;;
esac
