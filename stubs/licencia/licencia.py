#!/usr/bin/env python3
"""Stand-in for the licence service (CLS_LicenseServiceProxy): it refuses every request, so no
project is ever licensed through it. It counts the refusals per action and project while it runs.

HTTP on 127.0.0.1:8782: any GET (activo, proyecto?proyecto=N, ...) answers 403 with
<Licencia><Estatus>Rechazada</Estatus><Accion/><Proyecto/><Rechazos/></Licencia>.
"""
import sys, threading
from collections import Counter
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import parse_qs, urlparse
from xml.etree import ElementTree as ET

LOCK = threading.Lock()
RECHAZOS = Counter()


class Handler(BaseHTTPRequestHandler):
    def do_GET(self):
        url = urlparse(self.path)
        accion = url.path.strip("/")
        proyecto = parse_qs(url.query).get("proyecto", [""])[0]
        with LOCK:
            RECHAZOS[(accion, proyecto)] += 1
            n = RECHAZOS[(accion, proyecto)]
        root = ET.Element("Licencia")
        for k, v in (("Estatus", "Rechazada"), ("Accion", accion), ("Proyecto", proyecto), ("Rechazos", n)):
            ET.SubElement(root, k).text = str(v)
        body = ET.tostring(root, encoding="utf-8", xml_declaration=True)
        self.send_response(403)
        self.send_header("Content-Type", "application/xml; charset=utf-8")
        self.send_header("Content-Length", str(len(body)))
        self.end_headers()
        self.wfile.write(body)

    do_POST = do_GET

    def log_message(self, *args):
        pass


if __name__ == "__main__":
    ThreadingHTTPServer(("127.0.0.1", int(sys.argv[1]) if len(sys.argv) > 1 else 8782), Handler).serve_forever()
