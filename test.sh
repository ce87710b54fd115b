#!/usr/bin/env bash
# Builds the solution and runs every test: starts the SQL Server stand-in (stubs/SqlServer), the
# order-portal stand-in (stubs/WebService) and an X server of its own for the test run, and stops
# them afterwards.
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet restore CyriVik.slnx -nologo -v q || exit 1

# SQL Server stand-in (stubs/SqlServer): built on its own, run on loopback for the tests.
dotnet build stubs/SqlServer/SqlServer.csproj -c Release -nologo -v q || exit 1
sqlport=1433
browser=""
if (echo >/dev/tcp/127.0.0.1/1433) 2>/dev/null; then
  # 1433 is taken by a server this run did not start (another run on this machine): a free port.
  while :; do sqlport=$((20000 + RANDOM % 40000)); (echo >/dev/tcp/127.0.0.1/$sqlport) 2>/dev/null || break; done
  browser="--no-browser"
  export SQLSTANDIN_DATASOURCE="127.0.0.1,$sqlport"
fi
export SQLSTANDIN_SA_PASSWORD="${SQLSTANDIN_SA_PASSWORD:-StandIn-sa-1}"
sqldata=$(mktemp -d)
dotnet stubs/SqlServer/bin/Release/net10.0/SqlServerStandIn.dll --data "$sqldata" --port "$sqlport" $browser >"$sqldata/server.log" 2>&1 &
sqlpid=$!
trap 'kill $sqlpid ${xpid:-} 2>/dev/null; wait $sqlpid 2>/dev/null' EXIT
for i in $(seq 1 50); do (echo >/dev/tcp/127.0.0.1/$sqlport) 2>/dev/null && break; sleep 0.2; done
# Tests that know only 1433 start a stand-in of their own when no sa password is given.
[ "$sqlport" = 1433 ] || unset SQLSTANDIN_SA_PASSWORD

# Order-portal web-service stand-in (stubs/WebService): on 127.0.0.1:8731, the user's web-service URL pointed at it.
dotnet build stubs/WebService/WebServiceStandIn.vbproj -nologo -v q || exit 1
wspid=""
if ! (echo >/dev/tcp/127.0.0.1/8731) 2>/dev/null; then
  wsdata=$(mktemp -d)
  mono stubs/WebService/bin/Debug/WebServiceStandIn.exe --data "$wsdata" >"$wsdata/server.log" 2>&1 &
  wspid=$!
fi
trap 'kill $sqlpid ${wspid:-} ${xpid:-} 2>/dev/null; wait $sqlpid ${wspid:-} 2>/dev/null' EXIT
for i in $(seq 1 50); do (echo >/dev/tcp/127.0.0.1/8731) 2>/dev/null && break; sleep 0.2; done
# One X server of our own for every test host; it takes a free display itself and names it
# (-displayfd), so runs side by side on one machine don't race for the same one.
xfile=$(mktemp)
Xvfb -displayfd 3 -screen 0 1280x1024x24 -nolisten tcp 3>"$xfile" >/dev/null 2>&1 &
xpid=$!
for i in $(seq 1 50); do [ -s "$xfile" ] && break; sleep 0.1; done
disp=":$(head -1 "$xfile")"
dotnet build CyriVik.slnx -nologo -v q | grep -E " error |Build succeeded"
[ "${PIPESTATUS[0]}" -eq 0 ] || exit 1
# The test assemblies run one after another: they share the SQL Server stand-in and the X server.
# Within an assembly the tests run one at a time too: Mono 6.8's JIT now and then crashes the test
# host (SIGSEGV in mono_metadata_type_hash) when test classes start in parallel. A test that waits
# on a dialog nobody answers is stopped after 5 minutes and named (blame), and the run goes on.
DISPLAY="$disp" dotnet test CyriVik.slnx -nologo --no-build -m:1 --blame-hang-timeout 5m --blame-hang-dump-type none -- xUnit.ParallelizeTestCollections=false
