#!/usr/bin/env bash
# Builds, starts the stand-ins (stubs/) on 127.0.0.1:$PORTA, points the program's service
# addresses at them and opens the main window.
set -e
cd "$(dirname "$0")"
PORTA=${PORTA:-8085}
APP=ConsultaIndisponibilidade/bin/Debug/net48
dotnet build stubs/Stubs.vbproj -nologo -v q
dotnet build ConsultaIndisponibilidade/ConsultaIndisponibilidade.vbproj -nologo -v q
sed -i -e "/name=\"UrlBaseCnib\"/{n;s#<value>.*</value>#<value>http://127.0.0.1:$PORTA/cnib/</value>#}" \
       -e "/name=\"UrlBasePix\"/{n;s#<value>.*</value>#<value>http://127.0.0.1:$PORTA/pix/</value>#}" \
       $APP/ConsultaIndisponibilidade.exe.config
mono stubs/bin/Debug/net48/Stubs.exe $PORTA stubs/dados-cnib.json &
trap "kill $!" EXIT
mono $APP/ConsultaIndisponibilidade.exe
