#!/usr/bin/env bash
# Copia los sustitutos de cmd.exe y pdfs\convert.exe junto al programa (carpeta $1, configuración
# $2). El programa los llama con Shell desde su carpeta; Mono busca "pdfs\convert.exe" con la \
# dentro del nombre del archivo, así que va también con ese nombre.
set -e
salida="$1"; conf="$2"; aqui="$(dirname "$0")"
mkdir -p "$salida/pdfs"
cp "$aqui/cmd/bin/$conf/net48/cmd.exe" "$salida/cmd.exe"
cp "$aqui/convert/bin/$conf/net48/convert.exe" "$salida/pdfs/convert.exe"
cp "$aqui/convert/bin/$conf/net48/convert.exe" "$salida/pdfs\\convert.exe"
chmod +x "$salida/cmd.exe" "$salida/pdfs/convert.exe" "$salida/pdfs\\convert.exe"
