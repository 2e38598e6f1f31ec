#!/usr/bin/env bash
# Builds, starts and tests the program.
#   ./run.sh build   builds every project into out/ (site assemblies in out/bin)
#   ./run.sh start   builds, then serves the site: SQL Server stand-in, Mono FastCGI, nginx on 127.0.0.1
#   ./run.sh test    builds, then runs the C# and Visual Basic test projects (they start the site themselves)
#   ./run.sh serve   serves what is built (the tests use it; TEST_SITE=dir adds that folder to the site)
# Ports come from settings.conf; OUT_DIR moves the site, data and logs out of out/.
set -euo pipefail
ROOT=$(cd "$(dirname "$0")" && pwd)
cd "$ROOT"
source ./settings.conf
OUT=${OUT_DIR:-$ROOT/out}
export MONO_IOMAP=all
# Mono would watch every compiled file with an inotify instance of its own (128 a user by default); the site is rebuilt, not edited in place.
export MONO_MANAGED_WATCHER=disabled

build() {
  [ ! -f package.json ] || [ -d node_modules ] || npm install --no-audit --no-fund --silent
  mkdir -p out && flock out/.build.lock dotnet build Program.slnx -c Release -nologo -v q -clp:ErrorsOnly
}

# The site folder: static files, web.config with this machine's settings, the parts' markup at their URLs, bin/.
assemble() {
  rm -rf "$OUT/site" && mkdir -p "$OUT/site/bin" "$OUT/mail" "$OUT/data"
  cp -r Web/site/. "$OUT/site/"
  sed -i -e "s#@SQL_PORT@#$SQL_PORT#g" -e "s#@SMS_PORT@#$SMS_PORT#g" -e "s#@GEO_PORT@#$GEO_PORT#g" -e "s#@MAIL_DIR@#$OUT/mail#g" "$OUT/site/web.config"
  # The code names it web.config and Web.config (one file on Windows).
  ln -s web.config "$OUT/site/Web.config"
  grep -v '^#' Web/pages.txt | while read -r src dst; do
    [ -n "$src" ] || continue
    mkdir -p "$(dirname "$OUT/site/$dst")"
    # The page classes are compiled into bin/: the markup names them by Inherits alone.
    # Mono's Page has no ValidateRequestMode property.
    # Mono's parser lacks the encoding binding <%#: x %>: it becomes <%# HttpUtility.HtmlEncode(x) %>.
    # Mono writes the form's hidden fields (__EVENTVALIDATION) at its end: a content page's own <form> tags, nested in the master's form, would end it first.
    sed -E -e 's/ (CodeFile|CodeBehind)="[^"]*"//' -e 's/ ValidateRequestMode="[^"]*"//' -e 's/<%#:(([^%]|%[^>])*)%>/<%# System.Web.HttpUtility.HtmlEncode(\1) %>/g' -e '/MasterPageFile=/,$ s#</?form( [^>]*)?>##g' "$src" > "$OUT/site/$dst"
  done
  cp -r node_modules/@fortawesome/fontawesome-free/webfonts "$OUT/site/"
  cp "$ROOT"/out/bin/*.dll "$OUT/site/bin/"
  [ -z "${TEST_SITE:-}" ] || cp -r "$TEST_SITE"/. "$OUT/site/"
  # The schema with this machine's settings (the SMS gateway's and the site's ports).
  rm -rf "$OUT/schema" && cp -r Database "$OUT/schema" && sed -i -e "s#@SMS_PORT@#$SMS_PORT#g" -e "s#@HTTP_PORT@#$HTTP_PORT#g" "$OUT"/schema/*/*.sql
}

serve() {
  assemble
  pids=()
  # pids is global: the EXIT trap also runs after serve has returned.
  trap 'kill ${pids[*]} 2>/dev/null; wait' EXIT
  trap 'exit 0' INT TERM
  dotnet stubs/SqlServer/bin/Release/net10.0/SqlServer.dll --port "$SQL_PORT" --data "$OUT/data" --schema "$OUT/schema" > "$OUT/sqlserver.log" 2>&1 &
  pids+=($!)
  until grep -q listening "$OUT/sqlserver.log"; do kill -0 "${pids[0]}" || { cat "$OUT/sqlserver.log"; exit 1; }; sleep 0.2; done
  dotnet stubs/SmsGateway/bin/Release/net10.0/SmsGateway.dll --port "$SMS_PORT" --log "$OUT/sms.log" > "$OUT/smsgateway.log" 2>&1 &
  pids+=($!)
  dotnet stubs/GeoCoder/bin/Release/net10.0/GeoCoder.dll --port "$GEO_PORT" > "$OUT/geocoder.log" 2>&1 &
  pids+=($!)
  fastcgi-mono-server4 /applications=/:"$OUT/site" /socket=tcp:127.0.0.1:"$FCGI_PORT" > "$OUT/mono.log" 2>&1 &
  pids+=($!)
  cat > "$OUT/nginx.conf" <<EOF
daemon off;
pid $OUT/nginx.pid;
error_log $OUT/nginx.log;
events {}
http {
  include /etc/nginx/mime.types;
  access_log off;
  client_body_temp_path $OUT/nginx-tmp;
  server {
    listen 127.0.0.1:$HTTP_PORT;
    # Mono names no charset unless a page asks; its pages are UTF-8.
    charset utf-8;
    root $OUT/site;
    location ~ \.(css|js|png|gif|jpg|ico|svg|woff2?)$ { }
    location / {
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_pass 127.0.0.1:$FCGI_PORT;
    }
  }
}
EOF
  nginx -c "$OUT/nginx.conf" -p "$OUT" &
  pids+=($!)
  echo "Site: http://127.0.0.1:$HTTP_PORT/Login.aspx  (Ctrl-C stops)"
  wait -n "${pids[@]}"
}

case "${1:-start}" in
  build) build ;;
  start) build; serve ;;
  serve) serve ;;
  test)
    build
    dotnet test tests/CSharp/CSharp.Tests.csproj -c Release -nologo --no-build
    dotnet test tests/VisualBasic/VisualBasic.Tests.vbproj -c Release -nologo --no-build ;;
  *) echo "usage: $0 build|start|test|serve" >&2; exit 2 ;;
esac
