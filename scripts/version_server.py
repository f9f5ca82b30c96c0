#!/usr/bin/env python3
"""HTTPS file server for the eSymon update check (VersionHelper accepts only https on
update.esymon.example or www.solrotra.example). Usage: version_server.py DIR CERT KEY PORT"""
import functools, http.server, ssl, sys

folder, cert, key, port = sys.argv[1:5]
server = http.server.ThreadingHTTPServer(
    ('127.0.0.1', int(port)), functools.partial(http.server.SimpleHTTPRequestHandler, directory=folder))
ctx = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
ctx.load_cert_chain(cert, key)
server.socket = ctx.wrap_socket(server.socket, server_side=True)
server.serve_forever()
