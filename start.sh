#!/usr/bin/env bash
# Avvia SetupIatrosAiuto sotto Mono contro gli stand-in di stubs/ (il README li descrive).
# Uso: [INSTALLATA=2.3.0] [PORT=8765] ./start.sh [lu]
# INSTALLATA è la versione installata, scritta nel registro di Mono in .run/registry; senza, nessuna.
set -eu
cd "$(dirname "$0")"
dotnet build -v q -nologo src/SetupIatrosAiuto.vbproj
dotnet build -v q -nologo stubs/DownloadServer/DownloadServer.vbproj
dotnet build -v q -nologo stubs/SetupIatrosNET/SetupIatrosNET.vbproj
run=$PWD/.run
port=${PORT:-8765}

# La cartella del server: le liste, gli installatori (.exe) e i pacchetti d'aggiornamento (.msi) della versione 2.5.
acn=$run/server/ftp/ACN
mkdir -p "$acn/liveupdate"
for arch in x64 x86; do
    name=SetupIatrosNET_2_5_$arch
    echo "$name" > "$acn/$arch.txt"
    cp stubs/SetupIatrosNET/bin/Debug/net48/SetupIatrosNET.exe "$acn/$name.exe"
    echo "pacchetto d'aggiornamento di prova $name" > "$acn/liveupdate/$name.msi"
done

export MONO_REGISTRY_PATH=$run/registry MONO_IOMAP=all PATH=$PWD/stubs:$PATH
key=$MONO_REGISTRY_PATH/LocalMachine/software/alvatro/iatros_xp/acn
rm -rf "$key"
if [ -n "${INSTALLATA:-}" ]; then
    mkdir -p "$key"
    echo "<values><value name=\"Versione\" type=\"string\">$INSTALLATA</value></values>" > "$key/values.xml"
fi

mono stubs/DownloadServer/bin/Debug/net48/DownloadServer.exe "$run/server" "$port" > "$run/server.log" &
server=$!
trap 'kill $server' EXIT
until grep -q 127.0.0.1 "$run/server.log"; do kill -0 $server; sleep 0.2; done
cmd=(mono src/bin/Debug/net48/SetupIatrosAiuto.exe "$@")
[ -n "${DISPLAY:-}" ] || cmd=(xvfb-run -a "${cmd[@]}")
http_proxy=http://127.0.0.1:$port "${cmd[@]}"
echo "richieste al server:"; tail -n +2 "$run/server.log"
