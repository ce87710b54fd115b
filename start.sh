#!/usr/bin/env bash
# Starts the program as a user would: builds it, starts the SQL Server stand-in (stubs/SqlServer)
# and the order-portal stand-in (stubs/WebService) unless they already run, then the program on
# the user's display ($DISPLAY). Both stand-ins keep their data under ~/.local/share and stay
# running after the program ends; arguments are handed on to the program.
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
data="${XDG_DATA_HOME:-$HOME/.local/share}"

dotnet build CyriVik.slnx -v q -nologo >/dev/null || { echo "build failed" >&2; exit 1; }

up() { (echo >"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
wait_up() { for i in $(seq 1 100); do up "$1" && return 0; sleep 0.2; done; echo "port $1 not answering" >&2; return 1; }

if ! up 1433; then
  dotnet build stubs/SqlServer/SqlServer.csproj -c Release -nologo -v q >/dev/null || exit 1
  mkdir -p "$data/SqlServerStandIn"
  export SQLSTANDIN_SA_PASSWORD="${SQLSTANDIN_SA_PASSWORD:-StandIn-sa-1}"
  nohup dotnet stubs/SqlServer/bin/Release/net10.0/SqlServerStandIn.dll --data "$data/SqlServerStandIn" \
    >>"$data/SqlServerStandIn/server.log" 2>&1 &
  wait_up 1433 || exit 1
fi

if ! up 8731; then
  mkdir -p "$data/CyriVikClientWS"
  nohup mono stubs/WebService/bin/Debug/WebServiceStandIn.exe --data "$data/CyriVikClientWS" \
    >>"$data/CyriVikClientWS/server.log" 2>&1 &
  wait_up 8731 || exit 1
fi

exec mono 008_PRIDARIXCyriVikForms/src/bin/Debug/PRIDARIXCyriVikForms.exe "$@"
