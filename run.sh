#!/usr/bin/env bash
# BradaVio: instala lo necesario, compila y ejecuta las pruebas (bash run.sh test) o arranca el
# programa (bash run.sh start [archivo.hps]). Bajo Linux el programa corre con Mono y, sin
# pantalla, dentro de xvfb-run.
set -euo pipefail
llamada="$PWD"
cd "$(dirname "$0")"
accion="${1:-start}"; shift || true

paquetes="mono-devel xvfb xauth imagemagick img2pdf poppler-utils fonts-dejavu-core mariadb-server openssl ca-certificates ca-certificates-mono xchm"
faltan=""
for p in $paquetes; do dpkg -s "$p" >/dev/null 2>&1 || faltan="$faltan $p"; done
if [ -n "$faltan" ]; then
  export DEBIAN_FRONTEND=noninteractive
  apt-get update -qq
  apt-get install -y -qq $faltan >/dev/null
fi

# Los servidores a los que el programa se conecta por nombre se sustituyen en esta máquina.
for nombre in registro.example smtp.gmail.com smtp.ono.com; do
  grep -qE "^127\.0\.0\.1[[:space:]].*\b$nombre\b" /etc/hosts || echo "127.0.0.1 $nombre" >> /etc/hosts
done
# Sustituto del servidor de licencias: MariaDB en esta máquina con el esquema de stubs/licencias.
service mariadb status >/dev/null 2>&1 || service mariadb start >/dev/null
mysql < stubs/licencias/esquema.sql
# Sustituto de los servidores de correo: stubs/smtp, con un certificado en que esta máquina confía.
pfx=$(bash stubs/smtp/certificado.sh)
dotnet build stubs/smtp/smtp.vbproj -c Release -nologo -v q >/dev/null
mkdir -p /var/lib/bradavio-smtp/correo
if ! { [ -f /tmp/servidorsmtp.pid ] && kill -0 "$(cat /tmp/servidorsmtp.pid)" 2>/dev/null; }; then
  nohup mono stubs/smtp/bin/Release/net48/servidorsmtp.exe "$pfx" /var/lib/bradavio-smtp/correo 587 25 > /tmp/servidorsmtp.log 2>&1 &
  echo $! > /tmp/servidorsmtp.pid
fi

export MONO_IOMAP=all
# Mono pasa el archivo de ayuda (.chm) al visor que nombra esta variable.
export MONO_HELP_VIEWER=xchm
dotnet build tests/BradaVio.Tests.vbproj -c Release -nologo -v q

con_pantalla() { if [ -n "${DISPLAY:-}" ]; then "$@"; else xvfb-run -a -s "-screen 0 1280x1024x24" "$@"; fi; }

case "$accion" in
  test)
    # El ejecutor va junto a las pruebas y sin dominios aparte, para que la carpeta base del
    # programa (AppDomain.BaseDirectory) sea como al ejecutarlo, con su barra final.
    cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/* tests/bin/Release/net48/
    cd tests/bin/Release/net48
    con_pantalla mono xunit.console.exe BradaVio.Tests.dll -appdomains denied | tee resultado.txt
    sed -nE 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+).*/echo "$((\1-\2-\3)) passed, $((\2+\3)) failed"/p' resultado.txt | bash
    ;;
  start)
    # El programa recibe la ruta absoluta del .hps, con o sin comillas.
    archivo=()
    if [ $# -gt 0 ]; then archivo=("$(cd "$llamada" && realpath -- "$1")"); fi
    # El programa llama a sus herramientas (cmd.exe, pdfs\convert.exe) desde su propia carpeta.
    cd src/bin/Release/net48
    con_pantalla mono BradaVio.exe "${archivo[@]}"
    ;;
esac
