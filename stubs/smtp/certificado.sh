#!/usr/bin/env bash
# Certificado del sustituto de los servidores de correo (servidorsmtp). Como root: crea una sola
# vez una autoridad local y un certificado de servidor para los nombres por los que envía el
# programa, lo deja en PFX para servidorsmtp e instala la autoridad en los almacenes de confianza
# del sistema y de Mono. Los archivos quedan en /var/lib/bradavio-smtp, fuera del repositorio.
# Escribe en la salida la ruta del PFX.
set -euo pipefail
dir=/var/lib/bradavio-smtp
nombres="smtp.gmail.com smtp.ono.com"
mkdir -p "$dir"
cd "$dir"

if [ ! -f servidor.pfx ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=BradaVio CA local de correo" \
    -addext "basicConstraints=critical,CA:TRUE" -addext "keyUsage=critical,keyCertSign,cRLSign" \
    -keyout ca.key -out ca.crt 2>/dev/null
  openssl req -newkey rsa:2048 -nodes -subj "/CN=${nombres%% *}" -keyout servidor.key -out servidor.csr 2>/dev/null
  san=$(printf 'DNS:%s,' $nombres); san=${san%,}
  printf 'basicConstraints=CA:FALSE\nkeyUsage=critical,digitalSignature,keyEncipherment\nextendedKeyUsage=serverAuth\nsubjectAltName=%s\n' "$san" > servidor.ext
  openssl x509 -req -in servidor.csr -CA ca.crt -CAkey ca.key -CAcreateserial -days 3650 \
    -extfile servidor.ext -out servidor.crt 2>/dev/null
  # Mono solo lee PKCS#12 cifrado con los algoritmos antiguos (3DES, MAC SHA-1); contraseña vacía.
  openssl pkcs12 -export -in servidor.crt -inkey servidor.key -passout pass: \
    -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 -out servidor.pfx
  chmod 600 ca.key servidor.key servidor.pfx
fi

# Almacén del sistema; su gancho de ca-certificates-mono pasa el lote a Mono con cert-sync
# (/usr/share/.mono/certs y new-certs). cert-sync se llama también aquí por si falta el gancho.
if ! cmp -s ca.crt /usr/local/share/ca-certificates/bradavio-smtp-ca.crt; then
  cp ca.crt /usr/local/share/ca-certificates/bradavio-smtp-ca.crt
  update-ca-certificates >/dev/null 2>&1
  cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null
fi
echo "$dir/servidor.pfx"
