#!/usr/bin/env bash
# Builds every part and runs the tests in a new working folder (see escandall.sh).
source "$(dirname "$0")/escandall.sh"
construir tests/Escandall.Tests/Escandall.Tests.vbproj
construir stubs/LlicenciaServer/LlicenciaServer.vbproj
rm -rf "$ARREL/tests/run"
preparar_carpeta "$ARREL/tests/run"
iniciar_servidor_llicencies
assegurar_pantalla
cd "$ARREL/tests/run"
mono "$ARREL/tests/Escandall.Tests/bin/Debug/net48/Escandall.Tests.exe"
