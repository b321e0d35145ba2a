#!/usr/bin/env bash
# Shared by start.sh and test.sh: builds every part and lays out a working folder whose
# c:/welnoria_escandall/ holds escandall.ini (written with the new folder) and the two databases,
# each made from its SQL when missing. Mono (MONO_IOMAP=all) finds c:\welnoria_escandall\ below the working folder.
set -e
ARREL="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
PORT_LLICENCIES=${PORT_LLICENCIES:-18431}

construir() {
    dotnet build "$ARREL/$1" -nologo -v q -clp:ErrorsOnly
}

preparar_carpeta() {   # $1: working folder
    local DADES="$1/c:/welnoria_escandall"
    # The INI is written with the new folder only: without it the program comes up [OFFLINE].
    if [ ! -d "$DADES" ]; then
        mkdir -p "$DADES"
        printf 'c:\\welnoria_escandall\\escandall.mdb\r\n' > "$DADES/escandall.ini"
    fi
    [ -f "$DADES/escandall.mdb" ] || sqlite3 "$DADES/escandall.mdb" < "$ARREL/Escandall/data/escandall.sql"
    [ -f "$DADES/DadesLocals.mdb" ] || sqlite3 "$DADES/DadesLocals.mdb" < "$ARREL/Escandall/data/DadesLocals.sql"
}

# The licence server stand-in (it always refuses), reached through http_proxy.
iniciar_servidor_llicencies() {
    mono "$ARREL/stubs/LlicenciaServer/bin/Debug/net48/LlicenciaServer.exe" "$PORT_LLICENCIES" 2>/dev/null &
    SERVIDOR=$!
    trap 'ESTAT=$?; kill $SERVIDOR $XVFB 2>/dev/null; exit $ESTAT' EXIT
    export http_proxy="http://127.0.0.1:$PORT_LLICENCIES"
}

# A display: Xvfb when there is none.
assegurar_pantalla() {
    if [ -z "$DISPLAY" ]; then
        local N=77
        while [ -e /tmp/.X11-unix/X$N ]; do N=$((N + 1)); done
        Xvfb :$N -screen 0 1280x800x24 >/dev/null 2>&1 &
        XVFB=$!
        export DISPLAY=:$N
        sleep 1
    fi
}

export MONO_IOMAP=all LANG=ca_ES.UTF-8
