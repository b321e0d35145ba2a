#!/usr/bin/env bash
# Builds Escandall and starts it in the working folder run/ (see escandall.sh).
source "$(dirname "$0")/escandall.sh"
construir Escandall/src/Escandall.vbproj
construir stubs/LlicenciaServer/LlicenciaServer.vbproj
preparar_carpeta "$ARREL/run"
iniciar_servidor_llicencies
assegurar_pantalla
cd "$ARREL/run"
mono "$ARREL/Escandall/src/bin/Debug/net48/Escandall.exe"
