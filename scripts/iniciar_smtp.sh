#!/bin/bash
# Arranca el sustituto del relé SMTP (stubs/Smtp) en 127.0.0.1:587 para la consola de prueba (src/Program.cs)
# y las notificaciones del servicio web. Idempotente; vuelve cuando el relé escucha.
#  - crea una CA local y un certificado para smtp.sendgrid.net, localhost y 127.0.0.1 (en /etc/relay_smtp),
#  - confía en la CA en todo el equipo (update-ca-certificates) y en el almacén de Mono (cert-sync),
#  - hace que smtp.sendgrid.net apunte a 127.0.0.1 en /etc/hosts,
#  - compila el relé y lo deja en marcha en segundo plano (registro en /tmp/relay_smtp.log).
# Los mensajes recibidos quedan como ficheros .eml en /tmp/smtp_buzon.
# Paquetes Debian necesarios: openssl ca-certificates ca-certificates-mono mono-complete (y el SDK de dotnet).
set -e
RAIZ="$(cd "$(dirname "$0")/.." && pwd)"
DIR_CERT=/etc/relay_smtp
PUERTO=587
HOST=smtp.sendgrid.net

escucha() { (exec 3<>/dev/tcp/127.0.0.1/$PUERTO) 2>/dev/null; }

bash "$RAIZ/scripts/iniciar_mariadb.sh"

for p in openssl ca-certificates ca-certificates-mono; do
    dpkg -s "$p" >/dev/null 2>&1 || { apt-get update >/dev/null && apt-get install -y "$p" >/dev/null; }
done

# Certificados. El nombre 127.0.0.1 va también como DNS: la validación de Mono (btls) compara el
# host pedido solo con los nombres DNS del certificado.
mkdir -p "$DIR_CERT"
EXT="subjectAltName=DNS:$HOST,DNS:localhost,DNS:127.0.0.1,IP:127.0.0.1
basicConstraints=CA:FALSE
keyUsage=critical,digitalSignature,keyEncipherment
extendedKeyUsage=serverAuth"
if [ ! -f "$DIR_CERT/ca.crt" ] || [ ! -f "$DIR_CERT/ca.key" ]; then
    openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=CA local del rele SMTP" \
        -addext "basicConstraints=critical,CA:TRUE" -addext "keyUsage=critical,keyCertSign,cRLSign" \
        -keyout "$DIR_CERT/ca.key" -out "$DIR_CERT/ca.crt" 2>/dev/null
    rm -f "$DIR_CERT/servidor.crt"
fi
if [ ! -f "$DIR_CERT/servidor.crt" ] || [ "$(cat "$DIR_CERT/servidor.ext" 2>/dev/null)" != "$EXT" ]; then
    echo "$EXT" > "$DIR_CERT/servidor.ext"
    openssl req -newkey rsa:2048 -nodes -subj "/CN=$HOST" \
        -keyout "$DIR_CERT/servidor.key" -out "$DIR_CERT/servidor.csr" 2>/dev/null
    openssl x509 -req -in "$DIR_CERT/servidor.csr" -CA "$DIR_CERT/ca.crt" -CAkey "$DIR_CERT/ca.key" \
        -CAcreateserial -days 3650 -extfile "$DIR_CERT/servidor.ext" -out "$DIR_CERT/servidor.crt" 2>/dev/null
    # Un relé en marcha aún presenta el certificado anterior
    [ -f /tmp/relay_smtp.pid ] && kill "$(cat /tmp/relay_smtp.pid)" 2>/dev/null && sleep 1
fi
if ! cmp -s "$DIR_CERT/ca.crt" /usr/local/share/ca-certificates/relay_smtp_ca.crt; then
    cp "$DIR_CERT/ca.crt" /usr/local/share/ca-certificates/relay_smtp_ca.crt
    update-ca-certificates >/dev/null 2>&1
    cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null 2>&1 || cert-sync /etc/ssl/certs/ca-certificates.crt >/dev/null
fi

# Nombre del relé -> esta máquina
grep -qE "^127\.0\.0\.1[[:space:]].*\b$HOST\b" /etc/hosts || echo "127.0.0.1 $HOST" >> /etc/hosts

# Compilar y arrancar
if ! escucha; then
    dotnet build "$RAIZ/stubs/Smtp/RelaySmtp.csproj" -c Release -o /tmp/relay_smtp_bin -v quiet -nologo >/tmp/relay_smtp_build.log 2>&1 \
        || { cat /tmp/relay_smtp_build.log; exit 1; }
    mkdir -p /tmp/smtp_buzon
    nohup dotnet /tmp/relay_smtp_bin/RelaySmtp.dll "$RAIZ/stubs/Smtp/relay.conf" >/tmp/relay_smtp.log 2>&1 &
    echo $! > /tmp/relay_smtp.pid
    for i in $(seq 60); do escucha && break; sleep 1; done
    escucha || { cat /tmp/relay_smtp.log; exit 1; }
fi
echo "Relé SMTP escuchando en 127.0.0.1:$PUERTO ($HOST); buzón /tmp/smtp_buzon"
