#!/usr/bin/env bash
# Builds and starts the program, with the validation server stand-in (stubs/) on this machine:
# account "envio", password "secreto", its files in ~/validacion/servidor, its certificate ~/validacion/servidor.crt.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/validacion30draverel.vbproj -nologo -v q
mkdir -p ~/validacion/archivos ~/validacion/servidor
/usr/bin/python3 stubs/servidor_validacion.py envio secreto ~/validacion/servidor &
trap 'kill $!' EXIT
sleep 1
# Its certificate (made at its first start) trusted by Mono for this user, for "Verificar Conexión".
cert-sync --quiet --user ~/validacion/servidor.crt
PATH="$PWD/stubs:$PATH" MONO_IOMAP=all mono src/bin/Debug/net48/validacion30draverel.exe
