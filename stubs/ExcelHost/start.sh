#!/usr/bin/env bash
# The start in one command: builds the native stand-in and the host, starts the update server
# (version.txt: the versions in $VERSIONS, else 1.0.0, the add-in's own), runs the host with the
# workbook given (else a new Book1) and ends the server when the host closes.
#   [VERSIONS="1.0.0 1.2.0"] bash stubs/ExcelHost/start.sh [workbook.xlsx]
set -euo pipefail
root=$(cd "$(dirname "$0")/../.." && pwd)
book=${1:+$(realpath "$1")}
sh "$root/stubs/Native/build.sh"
dotnet build "$root/stubs/ExcelHost/ExcelHost.vbproj" -c Release -nologo -v q -clp:ErrorsOnly
server=$(bash "$root/stubs/UpdateServer/start.sh" ${VERSIONS:-1.0.0})
trap 'kill -KILL "$server"' EXIT   # Azurite closes on the first TERM but its process lingers
MONO_IOMAP=all mono "$root/stubs/ExcelHost/bin/Release/net48/ExcelHost.exe" ${book:+"$book"}
