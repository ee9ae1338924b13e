#!/bin/sh
# Stand-in for the web server that hosts the suite's web services: nginx on 127.0.0.1:80 hands
# every request to fastcgi-mono-server4, which serves each virtual folder below from its folder.
# Run it after the build (the folders' bin/ hold the assemblies). A second start leaves the
# running server alone. Logs and configuration go to run/web/.
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
dir=$root/run/web
port=9000
mkdir -p "$dir"

if [ -f "$dir/nginx.pid" ] && kill -0 "$(cat "$dir/nginx.pid")" 2>/dev/null; then
    echo "web server already running (logs in $dir)"
    exit 0
fi

apps=/CreditCheckerNetOCWS:$root/src/CreditCheckerNet
apps=$apps,/CreditCheckerNetOCWSVB:$root/src/CreditCheckerNetVB
apps=$apps,/CreditCheckerAppWS:$root/src/CreditCheckerAppWS
apps=$apps,/E_proc_Hub_ws:$root/stubs/E_proc_Hub_ws
apps=$apps,/E_proc_Supplier_ws:$root/stubs/E_proc_Supplier_ws

cat > "$dir/nginx.conf" <<CONF
pid $dir/nginx.pid;
error_log $dir/nginx-error.log;
events {}
http {
    access_log $dir/nginx-access.log;
    server {
        listen 127.0.0.1:80;
        server_name localhost;
        root $root;
        location / {
            fastcgi_pass 127.0.0.1:$port;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF

nohup fastcgi-mono-server4 /socket=tcp:127.0.0.1:$port /applications=$apps \
    > "$dir/fastcgi.log" 2>&1 < /dev/null &
echo $! > "$dir/fastcgi.pid"
nginx -c "$dir/nginx.conf" < /dev/null > "$dir/nginx.log" 2>&1

# Wait until the server answers, so that a caller can use it at once.
for i in $(seq 1 60); do
    if curl -s -o /dev/null "http://127.0.0.1/CreditCheckerNetOCWS/CreditCheckerNet.asmx"; then
        echo "web server running on http://localhost/ (logs in $dir)"
        exit 0
    fi
    sleep 1
done
echo "web server did not answer; see $dir" >&2
exit 1
