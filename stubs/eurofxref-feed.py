#!/usr/bin/env python3
# Stand-in for the daily euro reference-rate feed (eurofxref-daily.xml) that the program reads
# when "current exchange rate" is on. It is an HTTP server on 127.0.0.1, reached as a proxy
# (http_proxy=http://127.0.0.1:PORT). A GET of the feed's file answers a document in the feed's
# format with the rates of a data file, read anew at each request: by default eurofxref-rates.txt
# beside this script, or the file named by $EUROFXREF_RATES.
# Usage: python3 stubs/eurofxref-feed.py [PORT]   (default port 8089)
import datetime
import os
import sys
from http.server import BaseHTTPRequestHandler, HTTPServer

RATES = os.environ.get("EUROFXREF_RATES") or os.path.join(os.path.dirname(os.path.abspath(__file__)), "eurofxref-rates.txt")


def feed():
    cubes = []
    with open(RATES, encoding="utf-8") as f:
        for line in f:
            bits = line.split()
            if len(bits) == 2 and not line.startswith("#"):
                cubes.append("\t\t\t<Cube currency='%s' rate='%s'/>" % (bits[0], bits[1]))
    return ("<?xml version=\"1.0\" encoding=\"UTF-8\"?>\n"
            "<gesmes:Envelope xmlns:gesmes=\"http://www.gesmes.org/xml/2002-08-01\" xmlns=\"http://www.ecb.int/vocabulary/2002-08-01/eurofxref\">\n"
            "\t<gesmes:subject>Reference rates</gesmes:subject>\n"
            "\t<Cube>\n\t\t<Cube time='%s'>\n%s\n\t\t</Cube>\n\t</Cube>\n"
            "</gesmes:Envelope>\n") % (datetime.date.today().isoformat(), "\n".join(cubes))


class Handler(BaseHTTPRequestHandler):
    def do_GET(self):
        if not self.path.endswith("/eurofxref-daily.xml"):
            self.send_error(404)
            return
        body = feed().encode("utf-8")
        self.send_response(200)
        self.send_header("Content-Type", "text/xml")
        self.send_header("Content-Length", str(len(body)))
        self.end_headers()
        self.wfile.write(body)


if __name__ == "__main__":
    HTTPServer(("127.0.0.1", int(sys.argv[1]) if len(sys.argv) > 1 else 8089), Handler).serve_forever()
