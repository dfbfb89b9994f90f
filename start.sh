#!/usr/bin/env bash
# Starts Solicitudes for company 6 as a user would, with what it needs from stubs/ on loopback first:
# the SQL Server stand-in (port 14330, as in src/RHADO.INI; its SQLite file stubs/SqlServer/rh.db)
# and the job-bank stand-in (http://localhost:18080/, as in src/App.config). Both stop with the program.
set -e
cd "$(dirname "$0")"
bin=bin/Debug/net48
[ -f src/$bin/Solicitudes.exe ] || dotnet build Solicitudes.sln
mono stubs/SqlServer/$bin/SqlServer.exe 14330 stubs/SqlServer/rh.db src/Schema.sql stubs/SqlServer/seed.sql &
mono stubs/EmployeeBankWS/$bin/EmployeeBankWS.exe http://localhost:18080/ stubs/EmployeeBankWS/seed.sql &
trap 'kill $(jobs -p) 2>/dev/null' EXIT
for port in 14330 18080; do
  until (exec 3<>/dev/tcp/127.0.0.1/$port) 2>/dev/null; do sleep 0.2; done
done
cd src/$bin
MONO_IOMAP=all mono Solicitudes.exe "${1:-6}"
