#!/usr/bin/env bash
# Builds and runs every test of both parts, with the database side started by database.sh and
# stopped again at the end.
set -euo pipefail
source "$(dirname "$0")/database.sh"
dotnet test "$root/001_WelsaNex/tests"
dotnet test "$root/002_ZenlaLio/tests"
