#!/usr/bin/env bash
# README's start command. Starts the SQL Server stand-in (stubs/SqlServer) on 127.0.0.1:14330 with
# the schema of src/Database in data/sql, the mail and web stand-in (stubs/Services) on localhost
# (SMTP 2525, HTTP 8080, what it receives in data/services), then the program under Mono, inside
# Xvfb where there is no display. The file server's share \\ServidorFicheros\datos\... is the folder
# data/share/datos (the setting is pointed at it). "./run.sh USUARIO CLAVE" first adds that user
# (access level 10, empresa 1, centro 1) to EMPLEADO, so there is someone to sign in as. The
# stand-ins stop when the program ends.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build stubs/SqlServer/SqlServer.vbproj -c Release -v q -nologo >/dev/null
dotnet build stubs/Services/Services.vbproj -c Release -v q -nologo >/dev/null
dotnet build src/BelteLio.vbproj -c Release -v q -nologo >/dev/null
mkdir -p data/sql data/services
# The share's folders the program writes into (FicherosTC2 and craepdfPartido make their own).
(cd data && mkdir -p share/datos/{fotos/Atrasos,DiplomasPRL,pantallazos,Documentos,"Documentos para enviar/Documentos Privavia PDF/Documentos completo"/{Enviados_nomina,Enviados_IRPF,"Completos enviados"}} \
  share/datos/shercocap/{restauracion/@,administracion/enviosSEPE,Plantillas_SYDANIA/ETT/Madrid/200/Os,"Administracion/MARTA/XML PERIODOS ACTIVIDAD/XML"})
config=src/bin/Release/net48/BelteLio.exe.config
sed -i "/name=\"ServidorFicheros\"/{n;s#<value>.*</value>#<value>${PWD#/}/data/share</value>#}" $config
seed=()
if [ $# -eq 2 ]; then
  seed=(--sql "IF NOT EXISTS (SELECT 1 FROM EMPLEADO WHERE Nombre = N'$1') INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, OKCONDICIONES, Autorizado, empresa, centro) SELECT ISNULL(MAX(Id), 0) + 1, N'$1', N'$2', '10', 'S', 'S', 1, 1 FROM EMPLEADO")
fi
dotnet stubs/SqlServer/bin/Release/net10.0/SqlServer.dll --port 14330 --data data/sql --schema src/Database "${seed[@]}" > data/sql.log 2>&1 &
sql=$!
OPENSSL_CONF=stubs/Services/openssl-tls1.cnf dotnet stubs/Services/bin/Release/net10.0/BelteLio.Services.dll --data data/services --smtp-port 2525 --http-port 8080 > data/services.log 2>&1 &
services=$!
trap 'kill $sql $services 2>/dev/null' EXIT
until grep -q listening data/sql.log; do sleep 0.5; done
export MONO_IOMAP=all LANG=es_ES.UTF-8
if [ -n "${DISPLAY:-}" ]; then mono --debug src/bin/Release/net48/BelteLio.exe; else xvfb-run -a mono --debug src/bin/Release/net48/BelteLio.exe; fi
