#!/bin/bash
# Arranca el servicio web de documentos (src/Services.cs) en xsp4, http://127.0.0.1:8090/Services.asmx, con lo
# que necesita, todo en 127.0.0.1 y en segundo plano (registros en /tmp/gd_*.log):
#  - MariaDB (scripts/iniciar_mariadb.sh) y la base gestordocumental (sql/gestordocumental.sql),
#  - el sustituto TDS de SQL Server (stubs/SqlServerTds) en el puerto 1433,
#  - los sustitutos de stubs/ServiciosExternos: portal de procesos DES/TEST/PROD (8091), Micro_servicios (8092)
#    y API de documentos (8093),
#  - el xsp4 de Debian sirviendo /tmp/gestordocumental_web (copia de web/Services.asmx y web/Web.config con bin/).
#    El xsp4 4.2 de Debian no arranca en Mono 6.8 (busca Mono.Security.Protocol.Tls, que ya no existe): se usa
#    una copia cuyas referencias a esos tipos apuntan a web/xsp4/XspTls.cs (véase web/xsp4/RetargetXsp4.cs).
# Idempotente; vuelve cuando todo escucha.
# Paquetes Debian necesarios: mono-complete mono-xsp4 mariadb-server (y el SDK de dotnet).
set -e
RAIZ="$(cd "$(dirname "$0")/.." && pwd)"
WEB=/tmp/gestordocumental_web
XSP=/tmp/gd_xsp4

escucha() { (exec 3<>/dev/tcp/127.0.0.1/$1) 2>/dev/null; }
esperar() {
    for i in $(seq 90); do escucha "$1" && return 0; sleep 1; done
    echo "No escucha el puerto $1; véase $2"; cat "$2"; return 1
}
compilar() { # proyecto carpeta_salida
    dotnet build "$1" -c Release -o "$2" -v quiet -nologo >/tmp/gd_build.log 2>&1 || { cat /tmp/gd_build.log; exit 1; }
}
# Valor de un ajuste de src/Parametros.resx (los sustitutos esperan las mismas claves que envía el servicio)
parametro() {
    python3 - "$RAIZ/src/Parametros.resx" "$1" <<'PY'
import sys, xml.etree.ElementTree as E
print([d.find('value').text for d in E.parse(sys.argv[1]).getroot().findall('data') if d.get('name') == sys.argv[2]][0])
PY
}

bash "$RAIZ/scripts/iniciar_mariadb.sh"
for p in mono-complete mono-xsp4; do
    dpkg -s "$p" >/dev/null 2>&1 || { apt-get update >/dev/null && apt-get install -y "$p" >/dev/null; }
done
mysql -uroot --default-character-set=utf8mb4 < "$RAIZ/sql/gestordocumental.sql"

if ! escucha 1433; then
    compilar "$RAIZ/stubs/SqlServerTds/SqlServerTds.csproj" /tmp/gd_sqlservertds
    nohup mono /tmp/gd_sqlservertds/SqlServerTds.exe 1433 127.0.0.1 3306 >/tmp/gd_sqlservertds.log 2>&1 &
    esperar 1433 /tmp/gd_sqlservertds.log
fi

if ! escucha 8091; then
    compilar "$RAIZ/stubs/ServiciosExternos/ServiciosExternos.csproj" /tmp/gd_serviciosexternos
    nohup mono /tmp/gd_serviciosexternos/ServiciosExternos.exe \
        "Server=127.0.0.1;Port=3306;User ID=gestor;Password=gestor;Database=gestordocumental" \
        "$(parametro ApiKeyAuraDES)" "$(parametro ApiKeyAuraTEST)" "$(parametro ApiKeyAuraPROD)" "$(parametro token)" \
        >/tmp/gd_serviciosexternos.log 2>&1 &
    esperar 8091 /tmp/gd_serviciosexternos.log
fi

if ! escucha 8090; then
    mkdir -p "$XSP" "$WEB"
    if [ ! -f "$XSP/xsp4.exe" ]; then
        mcs -target:library -out:"$XSP/XspTls.dll" "$RAIZ/web/xsp4/XspTls.cs"
        mcs -out:"$XSP/RetargetXsp4.exe" -r:/usr/lib/mono/gac/Mono.Cecil/0.11.0.0__0738eb9f132ed756/Mono.Cecil.dll \
            "$RAIZ/web/xsp4/RetargetXsp4.cs"
        mono "$XSP/RetargetXsp4.exe" /usr/lib/mono/4.5/xsp4.exe "$XSP/xsp4.exe"
    fi
    compilar "$RAIZ/web/GestorDocumental.Servicios.csproj" "$WEB/bin"
    cp "$RAIZ/web/Services.asmx" "$RAIZ/web/Web.config" "$WEB/"
    (cd "$WEB" && MONO_PATH="$XSP" nohup mono "$XSP/xsp4.exe" --address 127.0.0.1 --port 8090 --root "$WEB" --nonstop \
        >/tmp/gd_xsp4.log 2>&1 &)
    esperar 8090 /tmp/gd_xsp4.log
    # La primera petición carga la aplicación ASP.NET
    curl -s -o /dev/null -m 120 "http://127.0.0.1:8090/Services.asmx?wsdl" || true
fi
echo "Servicio web en http://127.0.0.1:8090/Services.asmx"
