#!/bin/sh
# STAND-IN for the maker's update host, which Help > Check for updates asks for the latest version
# (src/http.vb APP_VER_URL). It is not part of the program.
#
#   update-server.sh <port> <major> <minor> [beta]
#
# Serves, with Debian's python3 (python3 -m http.server) on 127.0.0.1:<port>, the version XML
# that src/Update/ApplicationUpdate.vb reads: major and minor version, beta number (0 or none for
# a release) and download URL. The program reaches it through the proxy setting
# http_proxy=http://127.0.0.1:<port> (Mono honours it): a proxy-form request
# "GET http://<host>/<path>" lands under "http:/<host>/<path>" of the served folder, so the XML is
# written there. Stop it with Ctrl+C or a kill; the folder is removed.
if [ $# -lt 3 ] || [ $# -gt 4 ]; then
	echo "usage: $0 <port> <major> <minor> [beta]" >&2
	exit 2
fi
host=www.vendor.example
path=Software/ZNET3/OPCServerIO_appver.xml
dir=$(mktemp -d)
mkdir -p "$dir/http:/$host/$(dirname $path)"
cat >"$dir/http:/$host/$path" <<EOF
<?xml version="1.0" encoding="utf-8"?>
<ApplicationUpdate>
  <MaiorVersion>$2</MaiorVersion>
  <MinorVersion>$3</MinorVersion>
  <Beta>${4:-0}</Beta>
  <Url>http://$host/Software/ZNET3/OPCServerIO_setup.exe</Url>
</ApplicationUpdate>
EOF
pid=
trap 'kill $pid 2>/dev/null; wait $pid 2>/dev/null; rm -rf "$dir"; exit 0' INT TERM HUP
/usr/bin/python3 -m http.server --bind 127.0.0.1 --directory "$dir" "$1" &
pid=$!
wait $pid
rm -rf "$dir"
