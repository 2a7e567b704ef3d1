#!/usr/bin/env bash
# Starts (in the background) or stops the stand-in server for the outside services.
#   bash stubs/standin.sh start [PORT]   (default 5443; Mono is made to trust its certificate)
#   bash stubs/standin.sh stop
set -u
here=$(cd "$(dirname "$0")" && pwd)
case "${1:-}" in
  start)
    port=${2:-5443}
    bash "$0" stop
    dotnet build "$here/StandIn.csproj" -nologo -v q -clp:ErrorsOnly >/dev/null || exit 1
    rm -f "$here/cert.pem"
    nohup dotnet "$here/bin/Debug/net10.0/StandIn.dll" --port "$port" --cert "$here/cert.pem" > "$here/standin.log" 2>&1 &
    echo $! > "$here/standin.pid"
    for _ in $(seq 50); do
      [ -s "$here/cert.pem" ] && curl -ks -o /dev/null "https://localhost:$port/" && break
      sleep 0.2
    done
    kill -0 "$(cat "$here/standin.pid")" 2>/dev/null && [ -s "$here/cert.pem" ] || { cat "$here/standin.log"; exit 1; }
    cert-sync --quiet --user "$here/cert.pem" >/dev/null
    echo "stand-in running on https://localhost:$port (pid $(cat "$here/standin.pid"))"
    ;;
  stop)
    [ -f "$here/standin.pid" ] && kill "$(cat "$here/standin.pid")" 2>/dev/null
    rm -f "$here/standin.pid"
    ;;
  *) echo "usage: $0 start [PORT] | stop"; exit 2 ;;
esac
