#!/usr/bin/env bash
# Inicia el Actualizador en este equipo: levanta los stand-ins de stubs/servicios.sh, construye el
# programa fuera de src/ y lo ejecuta con Mono desde la carpeta de trabajo $TRABAJO, donde cada
# ruta de Windows (c:\windows\info.mem, C:\pririrex\...) es un archivo, y con los programas de
# Windows de $TRABAJO/bin en el PATH. Sin DISPLAY abre su propio Xvfb :99 con openbox.
# Con --sin-servidor, inicia con el servidor de descargas detenido.
set -e
raiz=$(cd "$(dirname "$0")/.." && pwd)
export TRABAJO=${TRABAJO:-/tmp/actualizador}
bash "$raiz/stubs/servicios.sh" "$@"
dotnet build "$raiz/src" -nologo -v q -o "$TRABAJO/programa" >/dev/null
if [ -z "$DISPLAY" ]; then
    export DISPLAY=:99
    Xvfb :99 -screen 0 1024x768x24 >/dev/null 2>&1 &
    sleep 1
    openbox >/dev/null 2>&1 &
    echo "Pantalla en DISPLAY=:99 (captura: import -display :99 -window root captura.png)"
fi
cd "$TRABAJO"
PATH="$TRABAJO/bin:$PATH" exec mono "$TRABAJO/programa/Actualizador.exe"
