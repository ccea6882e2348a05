#!/usr/bin/env python3
"""Stand-in for the program's update server, on 127.0.0.1.

It serves GET /updates/update.php?id=ifs&version=V, the request that "Check for updates online"
sends, whatever host the request names (the program reaches it through http_proxy): "false" when
V is the latest version it was started with, else the download address it was started with.
Another path or id gets 404.

    python3 stubs/update_server.py PORT LATEST_VERSION DOWNLOAD_URL
"""
import http.server
import sys
import urllib.parse

PORT, LATEST, DOWNLOAD = int(sys.argv[1]), sys.argv[2], sys.argv[3]


class Handler(http.server.BaseHTTPRequestHandler):
    def do_GET(self):
        url = urllib.parse.urlsplit(self.path)
        query = urllib.parse.parse_qs(url.query)
        if url.path != '/updates/update.php' or query.get('id') != ['ifs']:
            self.send_error(404)
            return
        body = ('false' if query.get('version') == [LATEST] else DOWNLOAD).encode()
        self.send_response(200)
        self.send_header('Content-Type', 'text/plain')
        self.send_header('Content-Length', str(len(body)))
        self.end_headers()
        self.wfile.write(body)


http.server.HTTPServer(('127.0.0.1', PORT), Handler).serve_forever()
