#!/usr/bin/env bash
# One command on a clean checkout: installs what is missing, starts MariaDB, loads the schemas,
# builds, starts stubs/Servicios, runs both test projects and stops what it started.
# "./test.sh start" prepares the same way, adds the sample data and starts the launcher on the
# display instead of the tests.
set -euo pipefail
cd "$(dirname "$0")"
export DEBIAN_FRONTEND=noninteractive MONO_IOMAP=all
missing=""
for p in mono-devel mariadb-server xvfb xauth xdotool; do
  dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"
done
if [ -n "$missing" ]; then
  apt-get update
  apt-get install -y $missing
fi
mysqladmin -uroot status >/dev/null 2>&1 || service mariadb start
for i in $(seq 1 30); do mysqladmin -uroot status >/dev/null 2>&1 && break; sleep 1; done
mysql -uroot < 002_PelmeRiaPCL/sql/pelmeria.sql
mysql -uroot < 001_HorizonLauncher/sql/horizon.sql
mysql -uroot < 002_PelmeRiaPCL/sql/horizon-erp.sql
dotnet build stubs/Servicios/Servicios.vbproj
dotnet build 001_HorizonLauncher/src/HorizonLauncher.vbproj
dotnet stubs/Servicios/bin/Debug/net10.0/Servicios.dll --urls http://127.0.0.1:5080 &
servicios=$!
trap 'kill $servicios' EXIT
for i in $(seq 1 60); do (exec 3<>/dev/tcp/127.0.0.1/5080) 2>/dev/null && break; sleep 1; done
if [ "${1:-}" = start ]; then
  # The sample version's program, Horizon.Principal.exe, is the stand-in, stored in the file service.
  dotnet build stubs/HorizonPrincipal/HorizonPrincipal.vbproj
  exe=stubs/HorizonPrincipal/bin/Debug/net48/Horizon.Principal.exe
  mysql -uroot pelmeria -e "SET @suma = '$(md5sum "$exe" | cut -d' ' -f1)', @programa = 0x$(od -An -v -tx1 "$exe" | tr -d ' \n');
    SOURCE stubs/datos-ejemplo.sql"
  (cd 001_HorizonLauncher/src/bin/Debug/net48 && mono HorizonLauncher.exe)
  exit
fi
dotnet test 002_PelmeRiaPCL/tests/PelmeRiaPCL.Tests.vbproj
# Mono's configuration fails inside the test host's AppDomain: the tests run in its own domain.
timeout 900 xvfb-run -a dotnet test 001_HorizonLauncher/tests/HorizonLauncher.Tests.vbproj -- RunConfiguration.DisableAppDomain=true
