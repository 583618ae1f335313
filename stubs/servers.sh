#!/usr/bin/env bash
# Starts, or starts afresh, the local servers that stand in for the shop's: PostgreSQL behind the
# SQL Server stand-in (localhost,1433; database solsys, user retour, password retour; the tables
# are made anew with the sample data) and an FTP server (localhost:2121, user gedftp, password
# gedftp, folder /tmp/gedretour-ftp).
set -e
cd "$(dirname "$0")"
service postgresql start >/dev/null
su postgres -c "psql -q" <<'SQL'
SELECT 'CREATE ROLE retour LOGIN PASSWORD ''retour''' WHERE NOT EXISTS (SELECT FROM pg_roles WHERE rolname = 'retour') \gexec
SELECT 'CREATE DATABASE solsys OWNER retour' WHERE NOT EXISTS (SELECT FROM pg_database WHERE datname = 'solsys') \gexec
SQL
pkill -f "SqlServer.dll 1433" || true
pkill -f "pyftpdlib -i localhost -p 2121" || true
dotnet build -v q -nologo SqlServer >/dev/null
nohup dotnet SqlServer/bin/Debug/net10.0/SqlServer.dll 1433 "Host=localhost;Database=solsys;Username=retour;Password=retour" ../src/Schema.sql SqlServer/SampleData.sql >/tmp/sqlserver.log 2>&1 &
mkdir -p /tmp/gedretour-ftp
nohup /usr/bin/python3 -m pyftpdlib -i localhost -p 2121 -u gedftp -P gedftp -d /tmp/gedretour-ftp -w >/tmp/ftp.log 2>&1 &
for port in 1433 2121; do
  for i in $(seq 60); do (exec 3<>/dev/tcp/localhost/$port) 2>/dev/null && break; sleep 1; done
done
