#!/usr/bin/env bash
# Builds the example and runs it under Mono against the stand-ins that stubs/run-with-stubs started:
#   bash stubs/run-with-stubs bash example/run.sh
set -eu
cd "$(dirname "$0")"
dotnet build -nologo -v q >/dev/null
MONO_IOMAP=all mono bin/Debug/net48/ObteRaExample.exe \
    "Data Source=127.0.0.1,$OBTERA_SQL_PORT;Initial Catalog=ObteRa;User ID=example;Password=example" \
    ObteRa example "$OBTERA_PELMENIX_STORE" "$OBTERA_PELMENIX_URL"
