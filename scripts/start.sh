#!/usr/bin/env bash
# Starts the RegJin service on http://localhost:8733/RegJin with the database side started by
# database.sh; Ctrl+C stops all of it.
set -euo pipefail
source "$(dirname "$0")/database.sh"
dotnet run --project "$root/001_WelsaNex/host"
