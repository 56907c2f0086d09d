#!/usr/bin/env bash
# One command on a clean checkout: installs what is missing, starts MariaDB, loads the schemas,
# builds the library for both targets and runs the tests.
set -euo pipefail
cd "$(dirname "$0")"
export DEBIAN_FRONTEND=noninteractive
missing=""
for p in mono-devel mariadb-server xvfb xauth; do
  dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"
done
if [ -n "$missing" ]; then
  apt-get update
  apt-get install -y $missing
fi
mysqladmin -uroot status >/dev/null 2>&1 || service mariadb start
for i in $(seq 1 30); do mysqladmin -uroot status >/dev/null 2>&1 && break; sleep 1; done
mysql -uroot < 002_PelmeRiaPCL/sql/pelmeria.sql
dotnet build 002_PelmeRiaPCL/src/PelmeRiaPCL.vbproj
dotnet test 002_PelmeRiaPCL/tests/PelmeRiaPCL.Tests.vbproj
