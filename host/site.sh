#!/usr/bin/env bash
# Builds the site in src/ and serves it on 127.0.0.1: nginx in front of fastcgi-mono-server4.
#   host/site.sh start   serves on port $PORT (8080) until stopped (Ctrl-C)
#   host/site.sh test    serves on port $TEST_PORT (8091), runs the tests in tests/, then stops what it started
set -euo pipefail
cd "$(dirname "$0")/.."
repo=$PWD
mode=${1:-start}
if [ "$mode" = test ]; then port=${TEST_PORT:-8091}; else port=${PORT:-8080}; fi
fastcgi_port=$((port + 1000))
run=$(mktemp -d /tmp/interbanktransfer.XXXXXX)
pids=()
stop() {
    for pid in "${pids[@]}"; do kill "$pid" 2>/dev/null || true; done
    wait 2>/dev/null || true
    rm -rf "$run"
}
trap stop EXIT
trap 'exit 130' INT TERM

dotnet build src/App.vbproj -nologo -v q
mkdir -p src/App_Data
sed -e "s|@RUN@|$run|g" -e "s|@PORT@|$port|g" -e "s|@FASTCGI_PORT@|$fastcgi_port|g" -e "s|@SITE@|$repo/src|g" \
    host/nginx.conf > "$run/nginx.conf"
fastcgi-mono-server4 --applications=/:"$repo/src" --socket=tcp:127.0.0.1:$fastcgi_port \
    --logfile="$run/fastcgi.log" > "$run/fastcgi.out" 2>&1 &
pids+=($!)
nginx -p "$run" -c "$run/nginx.conf" -g 'daemon off;' &
pids+=($!)
url=http://127.0.0.1:$port
for _ in $(seq 60); do
    curl -s -o /dev/null "$url/SignIn.axd" && break
    sleep 1
done

if [ "$mode" = test ]; then
    SITE_URL=$url SMS_OUTBOX=$repo/src/App_Data/sms-outbox.txt dotnet test tests/Tests.vbproj -nologo
else
    echo "Serving $url/InterBankTransfer.aspx (sign in: $url/SignIn.axd?login=anna). Ctrl-C stops it."
    wait
fi
