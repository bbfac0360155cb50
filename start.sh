#!/usr/bin/env bash
# Starts the program under Mono and Xvfb, with PostgreSQL, the SQL Server stand-in and the OPC
# item folder (OPC_TAGS, by default ./opc-tags) that stands in for the OPC server.
set -euo pipefail
cd "$(dirname "$0")"
bash scripts/setup.sh
dotnet build -v q -nologo src >/dev/null
export OPC_TAGS=${OPC_TAGS:-$PWD/opc-tags}
mkdir -p "$OPC_TAGS"
exec xvfb-run -a -s "-screen 0 1024x768x24" mono src/bin/Debug/net48/ObjectificationCA_IL.exe
