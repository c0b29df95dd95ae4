#!/usr/bin/env bash
# Starts MT0520K against the local PostgreSQL with the sample data loaded afresh (as root; see README).
set -eu
cd "$(dirname "$0")"
bash stubs/setup-db.sh
dotnet build src -nologo -v q
export FONTCONFIG_FILE=$PWD/stubs/fonts.conf MONO_IOMAP=all
cd src/bin/Debug
exec mono MT0520K.exe
