#!/usr/bin/env python3
"""Stand-in for the vendor's web site, which can't be had here.

Serves the files of one folder (site/ beside this file, or the one given) by their URL path, on
127.0.0.1 only. TRaNGen2 reaches it as its HTTP proxy (http_proxy=http://127.0.0.1:PORT), so its
request for HTTP://vendor.example/trangen2versioninfo.txt is answered with
site/trangen2versioninfo.txt.

Usage: python3 serve.py [PORT [FOLDER]]   (PORT defaults to 8080)
"""
import functools
import http.server
import os
import sys
import urllib.parse


class SiteHandler(http.server.SimpleHTTPRequestHandler):
    def translate_path(self, path):
        # A proxy request names the whole URL ("GET http://host/path"): keep only its path.
        return super().translate_path(urllib.parse.urlsplit(path).path)


port = int(sys.argv[1]) if len(sys.argv) > 1 else 8080
folder = sys.argv[2] if len(sys.argv) > 2 else os.path.join(os.path.dirname(os.path.abspath(__file__)), 'site')
http.server.ThreadingHTTPServer(('127.0.0.1', port), functools.partial(SiteHandler, directory=folder)).serve_forever()
