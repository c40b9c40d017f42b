#!/usr/bin/env bash
# Starts the database stand-in (if it is not running) and the program under Mono.
set -eo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
export PATH="$PWD/stubs/NetSend:$PATH"
dotnet build src/HotelSystem/HotelSystem.vbproj -nologo -v q -clp:ErrorsOnly
bash scripts/db.sh start --keep
dotnet build stubs/EInvoice/EInvoice.csproj -nologo -v q -clp:ErrorsOnly
(exec 3<>/dev/tcp/127.0.0.1/14380) 2>/dev/null || nohup mono stubs/EInvoice/bin/Debug/net48/EInvoice.exe http://127.0.0.1:14380/ >.db/einvoice.log 2>&1 &
cd src/HotelSystem/bin/Debug/net48
exec mono HotelSystem.exe "$@"
