#!/usr/bin/env bash
# Starts MariaDB (loading the schema, procedures and seed rows), builds the solution and serves the
# public site and the admin site on 127.0.0.1 through mono-fastcgi-server4 and nginx.
# Ports: UI_PORT (default 8080) and ADMIN_PORT (default 8081); DB_NAME (default cydafen) is the
# database to create and load, which must match the Web.config connection strings.
# Stop with: bash start.sh stop
set -euo pipefail
ROOT="$(cd "$(dirname "$0")" && pwd)"
RUN="$ROOT/.run"
UI_PORT="${UI_PORT:-8080}"
ADMIN_PORT="${ADMIN_PORT:-8081}"
DB_NAME="${DB_NAME:-cydafen}"
UI_FCGI_PORT=$((UI_PORT + 1000))
ADMIN_FCGI_PORT=$((ADMIN_PORT + 1000))
export MONO_IOMAP=all

stop() {
    for f in "$RUN"/*.pid; do
        [ -f "$f" ] || continue
        pid="$(cat "$f")"
        rm -f "$f"
        kill "$pid" 2>/dev/null || continue
        while kill -0 "$pid" 2>/dev/null; do sleep 0.2; done
    done
}

if [ "${1:-}" = "stop" ]; then stop; exit 0; fi

# Database: start MariaDB, create the database and its user, load every SQL file (idempotent).
if ! mysqladmin ping --silent 2>/dev/null; then
    service mariadb start >/dev/null || service mysql start >/dev/null
fi
mysql -uroot <<SQL
CREATE DATABASE IF NOT EXISTS \`$DB_NAME\` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE USER IF NOT EXISTS 'cydafen'@'127.0.0.1' IDENTIFIED BY 'cydafen';
CREATE USER IF NOT EXISTS 'cydafen'@'localhost' IDENTIFIED BY 'cydafen';
GRANT ALL ON \`$DB_NAME\`.* TO 'cydafen'@'127.0.0.1';
GRANT ALL ON \`$DB_NAME\`.* TO 'cydafen'@'localhost';
SQL
for f in "$ROOT"/003_CYDAFENDAL/sql/*.sql; do
    mysql -uroot "$DB_NAME" < "$f"
done

# Build: each web project writes its assemblies into its own src/bin.
dotnet build "$ROOT/CYDAFEN.slnx" -nologo -v q -clp:ErrorsOnly

# Settings that depend on this machine: absolute paths and the ports.
UI_SRC="$ROOT/004_CYDAFENUI/src"
ADMIN_SRC="$ROOT/002_CYDAFENAdmin/src"
mkdir -p "$RUN" "$UI_SRC/uploads/images" "$UI_SRC/uploads/pdf" "$UI_SRC/rss" "$RUN/mail"
SITE_URL="http://127.0.0.1:$UI_PORT/"
ADMIN_URL="http://127.0.0.1:$ADMIN_PORT/"
cat > "$ADMIN_SRC/paths.config" <<XML
<appSettings>
  <add key="BaseHref" value="$ADMIN_URL" />
  <add key="AdminURL" value="$ADMIN_URL" />
  <add key="SiteURL" value="$SITE_URL" />
  <add key="UploadFileURL" value="${SITE_URL}uploads/" />
  <add key="UploadFilePath" value="$UI_SRC/uploads/" />
  <add key="RSSFeedPathCase" value="$UI_SRC/rss/casestudies.xml" />
  <add key="RSSFeedPathNews" value="$UI_SRC/rss/news.xml" />
</appSettings>
XML
cat > "$UI_SRC/paths.config" <<XML
<appSettings>
  <add key="SiteURL" value="$SITE_URL" />
  <add key="UploadFileURL" value="${SITE_URL}uploads/" />
  <add key="UploadFilePath" value="$UI_SRC/uploads/" />
</appSettings>
XML
cat > "$UI_SRC/mail.config" <<XML
<smtp deliveryMethod="SpecifiedPickupDirectory">
  <specifiedPickupDirectory pickupDirectoryLocation="$RUN/mail" />
</smtp>
XML

# Serve: one mono-fastcgi-server4 per site, nginx in front.
stop
start_fcgi() { # name, site folder, port
    nohup fastcgi-mono-server4 "/applications=/:$2" "/socket=tcp:127.0.0.1:$3" \
        > "$RUN/$1.log" 2>&1 &
    echo $! > "$RUN/$1.pid"
}
start_fcgi ui "$UI_SRC" "$UI_FCGI_PORT"
start_fcgi admin "$ADMIN_SRC" "$ADMIN_FCGI_PORT"
sed -e "s|@ROOT@|$ROOT|g" -e "s|@RUN@|$RUN|g" -e "s|@UI_PORT@|$UI_PORT|g" -e "s|@ADMIN_PORT@|$ADMIN_PORT|g" \
    -e "s|@UI_FCGI_PORT@|$UI_FCGI_PORT|g" -e "s|@ADMIN_FCGI_PORT@|$ADMIN_FCGI_PORT|g" \
    "$ROOT/host/nginx.conf" > "$RUN/nginx.conf"
nginx -c "$RUN/nginx.conf" -p "$RUN"

# Wait until both sites answer (the first request compiles the pages).
for url in "${SITE_URL}PrintAll.aspx" "${ADMIN_URL}login.aspx"; do
    for _ in $(seq 1 120); do
        code=$(curl -s -o /dev/null -w '%{http_code}' "$url" || true)
        [ "$code" = "200" ] && break
        sleep 1
    done
    [ "$code" = "200" ] || { echo "$url answered $code; see $RUN/*.log" >&2; exit 1; }
done
echo "Public site: $SITE_URL"
echo "Admin site:  $ADMIN_URL"
