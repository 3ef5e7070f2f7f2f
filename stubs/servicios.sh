#!/usr/bin/env bash
# Stand-ins de los servicios que el programa usa en Windows, para probarlo en este equipo:
# - la base de datos de clientes: MariaDB con src/clientes.sql y las empresas de stubs/empresas.sql;
# - el servidor de descargas: http.server de python3 en 127.0.0.1:8765 (App.config) sobre
#   $TRABAJO/servidor, con cada archivo que piden Dialog1 y Dialog2: los instaladores son copias
#   de stubs/Instalador, los zip llevan lo que Dialog2 lee tras extraerlos, y cada empresa tiene
#   su update.zip bajo su RUT;
# - los programas de Windows que el programa ejecuta: copias de stubs/Instalador en $TRABAJO/bin.
set -e
raiz=$(cd "$(dirname "$0")/.." && pwd)
TRABAJO=${TRABAJO:-/tmp/actualizador}
mkdir -p "$TRABAJO"

service mariadb start >/dev/null
mysql < "$raiz/src/clientes.sql"
mysql < "$raiz/stubs/empresas.sql"

dotnet build "$raiz/stubs/Instalador" -nologo -v q -o "$TRABAJO/instalador" >/dev/null
stub="$TRABAJO/instalador/Instalador.exe"
mkdir -p "$TRABAJO/bin"
for p in msiexec taskkill schtasks.exe regsvr32; do cp "$stub" "$TRABAJO/bin/$p"; chmod +x "$TRABAJO/bin/$p"; done
# Lo que se ejecuta con UseShellExecute (schtasks.exe), Mono lo lanza desde la carpeta de trabajo.
cp "$stub" "$TRABAJO/schtasks.exe"

s="$TRABAJO/servidor"; a="$TRABAJO/armado"
rm -rf "$s" "$a"; mkdir -p "$s" "$a"
for p in vcredist_x64.exe vcredist_x86.exe vfp.exe vfp2.exe bullzip.exe gslite.exe pdfpowertool_setup.exe \
         xpdfsetup.exe 7z64.exe 7z32.exe configuraFirewall.exe; do cp "$stub" "$s/$p"; done
for p in 64.msi 32.msi 64_53.msi 32_53.msi; do echo "paquete $p" > "$s/$p"; done
echo "control ActiveX" > "$s/richtx32.ocx"

# empaquetar <archivo del servidor> <archivo dentro del zip> <contenido o @copia del stand-in> ...
empaquetar() {
    local z=$1 d="$a/${1%.zip}"; shift
    while [ $# -gt 0 ]; do
        mkdir -p "$d/$(dirname "$1")"
        if [ "$2" = @stub ]; then cp "$stub" "$d/$1"; else printf '%s\n' "$2" > "$d/$1"; fi
        shift 2
    done
    mkdir -p "$(dirname "$s/$z")"
    (cd "$d" && python3 -m zipfile -c "$s/$z" *)
}
empaquetar pririrex.zip pririrex/pririrex.exe "PRIRIREX" pririrex/menu_central.exe "menú central"
empaquetar veriVX.zip setup.exe @stub
empaquetar ingenico.zip IngenicoUSBDrivers_3.32_setup_SIGNED.exe @stub
empaquetar pos.zip initPos.vbs "' inicia pos.exe" keepPos.cmd "pos.exe"
empaquetar printer.zip initPrinter.vbs "' inicia impresion.exe" keepPrinter.cmd "impresion.exe"
for v in visor64.zip visor32.zip; do
    empaquetar $v visor.exe "visor" "Pririrex Totem.lnk" "TargetPath=C:\pririrex\utils\visor\visor.exe totem" \
        "Pririrex Monitores.lnk" "TargetPath=C:\pririrex\utils\visor\visor.exe monitor" \
        pririrex-totem.ico "icono" pririrex-monitor.ico "icono"
done
empaquetar rc.zip DemoDP4500.exe "reloj control" "Reloj Control.lnk" "TargetPath=C:\pririrex\utils\reloj_control\DemoDP4500.exe"
empaquetar driverHuellero.zip Install/Setup.msi "driver huellero x86" Install/x64/Setup.msi "driver huellero x64"
for rut in $(mysql -N -e "SELECT rut FROM clientes.empresas"); do
    empaquetar "$rut/update.zip" empresa.txt "$rut"
done

# Con --sin-servidor, el servidor de descargas queda detenido (para ver el error de red del inicio).
if [ "${1:-}" = --sin-servidor ]; then
    pkill -f "http.server 8765" || true
elif ! python3 -c "import socket; socket.create_connection(('127.0.0.1', 8765), 1)" 2>/dev/null; then
    nohup python3 -m http.server 8765 --bind 127.0.0.1 --directory "$s" > "$TRABAJO/servidor.log" 2>&1 &
    sleep 1
fi
