#!/usr/bin/env python3
"""Stand-in for the public Sesame name-resolver web service that SesameQueryByID queries.

It serves GET <any path>?method=js_sesame_resolver&object=<name> on 127.0.0.1 at the port given on the
command line (0 picks a free one; the port in use is printed on the first line). The name is looked up,
ignoring case and spaces, in sesame_catalogue.txt beside this file, and the reply is the JSON the caller
reads: {"Target": {"name": ..., "Resolver": {"name", "otype", "jradeg", "jdedeg"}}}, or
{"Target": {"name": ..., "Error": ...}} for a name the catalogue does not hold.
Usage: python3 stubs/sesame_resolver.py [port]
Point the program at it with the appSettings key SesameUrl, e.g.
http://127.0.0.1:PORT/axis/services/Sesame?method=js_sesame_resolver&object=ObjID
"""
import json
import os
import sys
from http.server import BaseHTTPRequestHandler, HTTPServer
from urllib.parse import parse_qs, urlparse

CATALOGUE = {}
with open(os.path.join(os.path.dirname(os.path.abspath(__file__)), "sesame_catalogue.txt"), encoding="utf-8") as f:
    for line in f:
        if line.strip() and not line.startswith("#"):
            name, ra, dec, otype = line.rstrip("\n").split("\t")
            CATALOGUE[name.replace(" ", "").lower()] = (name, float(ra), float(dec), otype)


class Handler(BaseHTTPRequestHandler):
    def do_GET(self):
        query = parse_qs(urlparse(self.path).query)
        name = query.get("object", [""])[0]
        found = CATALOGUE.get(name.replace(" ", "").lower())
        if found:
            target = {"name": name, "Resolver": {"name": found[0], "otype": found[3], "jradeg": found[1], "jdedeg": found[2]}}
        else:
            target = {"name": name, "Error": "Nothing found for " + name}
        body = json.dumps({"Target": target}).encode("utf-8")
        self.send_response(200)
        self.send_header("Content-Type", "application/json")
        self.send_header("Content-Length", str(len(body)))
        self.end_headers()
        self.wfile.write(body)

    def log_message(self, *args):
        pass


if __name__ == "__main__":
    server = HTTPServer(("127.0.0.1", int(sys.argv[1]) if len(sys.argv) > 1 else 0), Handler)
    print(server.server_address[1], flush=True)
    server.serve_forever()
