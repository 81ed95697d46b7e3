#!/usr/bin/env bash
# Starts the program from its build folder bin/ (build first: dotnet build Customers.slnx).
# Creates customer2.mdb from the shipped schema where it is missing, and the folders the settings name.
set -e
cd "$(dirname "$0")/bin"
[ -f customer2.mdb ] || sqlite3 customer2.mdb < customer2.sql
mkdir -p FileFolder/BackupFolder ExcelFolder LicenseFolder
export MONO_IOMAP=all
# The forms name Japanese Windows fonts: fonts.conf maps them to the IPA fonts.
export FONTCONFIG_FILE="$PWD/fonts.conf"
if [ -z "$DISPLAY" ]; then exec xvfb-run -a mono kokyakubanrai.exe "$@"; fi
exec mono kokyakubanrai.exe "$@"
