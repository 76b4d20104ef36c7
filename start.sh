#!/usr/bin/env bash
# Starts NorbeLia against the chat service stand-in (stubs/AlerterService) on 127.0.0.1:$ALERTER_PORT.
set -e
cd "$(dirname "$0")"
PORT=${ALERTER_PORT:-8731}
dotnet build src/NorbeLia.vbproj -v q -nologo
dotnet build stubs/AlerterService/AlerterService.vbproj -v q -nologo
OUT=src/bin/Debug/net48
gcc -shared -fPIC -o $OUT/libUser32.so stubs/user32/user32.c -lX11 -lXss
if ! curl -s "http://127.0.0.1:$PORT/admin/" >/dev/null; then
    nohup mono stubs/AlerterService/bin/Debug/net48/AlerterService.exe "$PORT" > alerter.log 2>&1 &
    sleep 2
fi
sed -i "s#<value>http[^<]*Alerter.asmx</value>#<value>http://127.0.0.1:$PORT/WebServices/Alerter.asmx</value>#" $OUT/NorbeLia.exe.config
cd $OUT && MONO_IOMAP=all exec mono NorbeLia.exe
