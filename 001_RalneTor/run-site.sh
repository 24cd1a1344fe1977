#!/usr/bin/env bash
# Starts the RalneTor site on 127.0.0.1: the SQL Server stand-in (stubs/SqlServer) with the databases of src/App_Data,
# fastcgi-mono-server4 and nginx (its config generated in the run folder), each on a free port, and prints the site's address.
# Usage: bash 001_RalneTor/run-site.sh [stop]
# Run folder: $RALNETOR_RUN (default /tmp/ralnetor-site): logs, databases, the site's Web.config for this run's port,
# and the host's working folder, where WebForm2's export writes its workbook (a file named d:\exceltest\test.xls).
set -u
here="$(cd "$(dirname "$0")" && pwd)"
src="$here/src"
stubs="$(dirname "$here")/stubs"
run="${RALNETOR_RUN:-/tmp/ralnetor-site}"

if [ -f "$run/pids" ]; then
  for p in $(cat "$run/pids"); do kill "$p" 2>/dev/null; done
  rm -f "$run/pids"
fi
[ "${1:-}" = stop ] && exit 0

[ -f "$src/bin/RalneTor.dll" ] || dotnet build "$src/RalneTor.vbproj" -nologo -v q -clp:ErrorsOnly >&2 || exit 1
[ -f "$stubs/SqlServer/bin/SqlServer.exe" ] || dotnet build "$stubs/SqlServer/SqlServer.csproj" -nologo -v q -clp:ErrorsOnly >&2 || exit 1

listening() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
free_port() { local p; while :; do p=$((20000 + RANDOM % 40000)); listening $p || { echo $p; return; }; done; }
wait_port() {
  for _ in $(seq 1 150); do listening "$1" && return 0; sleep 0.2; done
  echo "nothing listens on 127.0.0.1:$1, see the logs in $run" >&2; return 1
}
db=$(free_port); fcgi=$db; web=$db
while [ $fcgi = $db ]; do fcgi=$(free_port); done
while [ $web = $db ] || [ $web = $fcgi ]; do web=$(free_port); done

# The site as it is (links to src), but for Web.config, which names this run's database port.
rm -rf "$run/site" && mkdir -p "$run/site" "$run/nginx" || exit 1
for f in "$src"/*; do [ "${f##*/}" = Web.config ] || ln -s "$f" "$run/site/"; done
sed "s/127\.0\.0\.1,1433/127.0.0.1,$db/g" "$src/Web.config" > "$run/site/Web.config"

cat > "$run/nginx/nginx.conf" <<EOF
$([ "$(id -u)" = 0 ] && echo "user root;")
daemon off;
worker_processes 1;
pid $run/nginx/nginx.pid;
error_log $run/nginx/error.log;
events { worker_connections 64; }
http {
  access_log $run/nginx/access.log;
  client_body_temp_path $run/nginx/body;
  fastcgi_temp_path $run/nginx/fastcgi;
  proxy_temp_path $run/nginx/proxy;
  uwsgi_temp_path $run/nginx/uwsgi;
  scgi_temp_path $run/nginx/scgi;
  server {
    listen 127.0.0.1:$web;
    root $run/site;
    location / {
      fastcgi_pass 127.0.0.1:$fcgi;
      include /etc/nginx/fastcgi_params;
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_param PATH_INFO "";
    }
  }
}
EOF

mono "$stubs/SqlServer/bin/SqlServer.exe" $db "$src/App_Data" "$run/db" < /dev/null > "$run/sqlserver.log" 2>&1 &
echo $! >> "$run/pids"
(cd "$run" && exec env -u MONO_IOMAP fastcgi-mono-server4 /applications=/:"$run/site/" /socket=tcp:127.0.0.1:$fcgi) < /dev/null > "$run/fastcgi.log" 2>&1 &
echo $! >> "$run/pids"
nginx -c "$run/nginx/nginx.conf" -p "$run/nginx" < /dev/null > "$run/nginx/nginx.log" 2>&1 &
echo $! >> "$run/pids"
wait_port $db && wait_port $fcgi && wait_port $web || { bash "$0" stop; exit 1; }

echo "RalneTor: http://127.0.0.1:$web/Galvador.aspx (export: http://127.0.0.1:$web/WebForm2.aspx, written in $run)"
