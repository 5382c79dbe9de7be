#!/usr/bin/env bash
# Starts the SQL Server stand-in on 127.0.0.1:14330 with the report database and its schema,
# unless something already listens there. Its databases live in $REPORT5_DATA (~/report5-data).
cd "$(dirname "$0")/../.."
data=${REPORT5_DATA:-$HOME/report5-data}
(echo > /dev/tcp/127.0.0.1/14330) 2> /dev/null && exit 0
mkdir -p "$data"
nohup dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll --port 14330 --data "$data" \
  --script Report5ElementC=src/PelvoTro.Report5ElementC/Database/Schema.sql > "$data/server.log" 2>&1 &
for i in $(seq 100); do (echo > /dev/tcp/127.0.0.1/14330) 2> /dev/null && exit 0; sleep 0.2; done
echo "the SQL Server stand-in did not start; see $data/server.log" >&2
exit 1
