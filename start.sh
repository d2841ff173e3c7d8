#!/usr/bin/env bash
# Builds the header and serves src/ at http://127.0.0.1:8080 through nginx and fastcgi-mono-server4,
# with the version service's stand-in (stubs/) at Web.config's urlApiQUAVAVAN. Ctrl-C stops them all.
set -e
raiz=$(cd "$(dirname "$0")" && pwd)
run="$raiz/.run"
mkdir -p "$run"
dotnet build "$raiz/src/sammcontroles.vbproj" -nologo -v q
dotnet build "$raiz/stubs/versiones.vbproj" -nologo -v q -o "$run/versiones"

# Mono compiles the VB markup by running vbnc; the SDK's Roslyn vbc stands in for it.
sdk=$(dotnet --list-sdks | tail -1 | sed 's/^\([^ ]*\) \[\(.*\)\]$/\2\/\1/')
cat > "$run/vbnc" <<FIN
#!/bin/sh
for a; do shift; [ "\$a" = "--" ] || set -- "\$@" "\$a"; done
exec "$sdk/Roslyn/bincore/vbc" -nologo -sdkpath:/usr/lib/mono/4.5 "\$@"
FIN
chmod +x "$run/vbnc"

cat > "$run/nginx.conf" <<FIN
daemon off;
pid $run/nginx.pid;
error_log $run/nginx.log;
events {}
http {
    access_log off;
    server {
        listen 127.0.0.1:8080;
        root $raiz/src;
        location / {
            fastcgi_pass 127.0.0.1:9000;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
FIN

trap 'kill $(jobs -p) 2>/dev/null' EXIT
url=$(grep -o 'urlApiQUAVAVAN" value="[^"]*' "$raiz/src/Web.config" | cut -d'"' -f3)
dotnet "$run/versiones/versiones.dll" "$url" "$raiz/stubs/versiones.json" &
PATH="$run:$PATH" MONO_IOMAP=all fastcgi-mono-server4 /applications=/:"$raiz/src" /socket=tcp:127.0.0.1:9000 > "$run/fastcgi.log" 2>&1 &
nginx -c "$run/nginx.conf" &
echo "Open http://127.0.0.1:8080/forms/general/inicio.aspx (sign in at forms/general/ingreso.aspx?usuario=1&sesion=1)"
wait
