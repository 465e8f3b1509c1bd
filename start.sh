#!/usr/bin/env bash
# Starts PostgreSQL with the schema, builds the site and serves it on Mono (fastcgi-mono-server4)
# behind nginx at http://127.0.0.1:8080/. Run again to restart the site.
set -euo pipefail
root=$(cd "$(dirname "$0")" && pwd)
run="$root/.run"
mkdir -p "$run"

service postgresql start >/dev/null
until runuser -u postgres -- pg_isready -q; do sleep 1; done
if [ -z "$(runuser -u postgres -- psql -tAc "SELECT 1 FROM pg_roles WHERE rolname = 'patientmessage'")" ]; then
    runuser -u postgres -- psql -qc "CREATE ROLE patientmessage LOGIN PASSWORD 'patientmessage'"
    runuser -u postgres -- createdb -O patientmessage patientmessage
fi
PGPASSWORD=patientmessage PGOPTIONS="-c client_min_messages=warning" psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -U patientmessage -d patientmessage -f "$root/db/schema.sql"

[ -d "$root/node_modules/JSON" ] || (cd "$root" && npm ci --silent)
dotnet build "$root/src/App.vbproj" -nologo -v q

for pid in "$run"/*.pid; do
    [ -e "$pid" ] && { kill "$(cat "$pid")" 2>/dev/null || true; }
done
sleep 1
nohup fastcgi-mono-server4 /applications=/:"$root/src" /socket=tcp:127.0.0.1:9000 \
    > "$run/mono.log" 2>&1 &
echo $! > "$run/mono.pid"

cat > "$run/nginx.conf" <<CONF
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events {}
http {
    include /etc/nginx/mime.types;
    access_log off;
    client_body_temp_path $run;
    fastcgi_temp_path $run;
    server {
        listen 127.0.0.1:8080;
        root $root/src;
        location = /Script/json2.js { alias $root/node_modules/JSON/json2.js; }
        location / {
            fastcgi_pass 127.0.0.1:9000;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
nginx -c "$run/nginx.conf"

for _ in $(seq 60); do
    code=$(curl -s -o /dev/null -w '%{http_code}' http://127.0.0.1:8080/OP/PatientMessage.aspx || true)
    [ "$code" = 302 ] && break
    sleep 1
done
[ "$code" = 302 ] || { echo "The site did not start: see $run/mono.log" >&2; exit 1; }
echo "Site: http://127.0.0.1:8080/OP/PatientMessage.aspx"
