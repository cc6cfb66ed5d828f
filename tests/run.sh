#!/usr/bin/env bash
# Construye la solución y ejecuta cada ensamblado tests/*.Tests con xunit.console (net48) bajo Mono y Xvfb.
set -u
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build Solucion.sln -nologo -v q -clp:ErrorsOnly || exit 1
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
total=0; fallos=0; ensamblados=0; rc=0
for dir in tests/*.Tests; do
  nombre=$(basename "$dir")
  dll="$dir/bin/Debug/net48/$nombre.dll"
  [ -f "$dll" ] || { echo "falta $dll"; rc=1; continue; }
  ensamblados=$((ensamblados + 1))
  # Cada ensamblado con una carpeta personal nueva: los almacenes de certificados de Mono y lo que recuerdan sus
  # diálogos de ficheros (~/.mono/mwf_config) no pasan de unas pruebas a otras.
  casa=$(mktemp -d)
  # Mono se cuelga a veces al descargar el dominio de las pruebas ya terminadas (sin resumen), o cae en código nativo y
  # su informe del fallo no termina ni atiende a TERM (por eso KILL): se repite una vez.
  for intento in 1 2; do
    salida=$(HOME="$casa" timeout -s KILL 600 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$dll" -noshadow -nologo 2>&1); r=$?
    echo "$salida" | grep -q "Native Crash Reporting" ||
      { [ $r -eq 137 ] && echo "$salida" | grep -q "Finished: *$nombre\$" && ! echo "$salida" | grep -q "TEST EXECUTION SUMMARY"; } || break
    echo "$nombre: colgado o caído; se repite"
  done
  rm -rf "$casa"
  echo "$salida"
  resumen=$(echo "$salida" | grep -oE "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+" | tail -1)
  [ -n "$resumen" ] || { rc=1; continue; }
  set -- $(echo "$resumen" | grep -oE "[0-9]+")
  total=$((total + $1)); fallos=$((fallos + $2 + $3))
  [ $r -eq 0 ] || rc=1
done
[ $ensamblados -gt 0 ] || { echo "ningún ensamblado de pruebas"; exit 1; }
echo "$((total - fallos)) passed, $fallos failed"
[ $fallos -eq 0 ] || rc=1
exit $rc
