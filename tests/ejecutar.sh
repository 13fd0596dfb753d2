#!/bin/bash
# Ejecuta "dotnet test" en cada proyecto de pruebas bajo tests/ y suma los resultados en una línea
# "N passed, N failed". Los servidores deben estar en marcha (scripts/iniciar_*.sh) y, para las
# pruebas de formularios, una pantalla (xvfb-run -a bash tests/ejecutar.sh).
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
for datos in tests/*/datos_prueba.sql; do
    [ -f "$datos" ] && mysql -uroot --default-character-set=utf8mb4 < "$datos"
done
pasadas=0; fallidas=0; estado=0
for proyecto in tests/*/*.vbproj tests/*/*.csproj; do
    [ -f "$proyecto" ] || continue
    salida=$(dotnet test "$proyecto" 2>&1); codigo=$?
    echo "$salida" | grep -E "^(Passed|Failed)!|\[FAIL\]|error " | head -40
    resumen=$(echo "$salida" | grep -E "^(Passed|Failed)!" | tail -1)
    p=$(echo "$resumen" | sed -n 's/.*Passed: *\([0-9]*\).*/\1/p'); f=$(echo "$resumen" | sed -n 's/.*Failed: *\([0-9]*\),.*/\1/p')
    if [ -z "$resumen" ]; then echo "$salida" | tail -30; f=1; p=0; fi
    pasadas=$((pasadas + ${p:-0})); fallidas=$((fallidas + ${f:-0}))
    [ $codigo -ne 0 ] && estado=1
done
echo "$pasadas passed, $fallidas failed"
[ $fallidas -eq 0 ] && exit $estado || exit 1
