#!/usr/bin/env python3
"""Stand-in for the SAT's publication of the article 69 and 69-B taxpayer lists, which BlackListsNET
downloads (ServicioListasSAT in Config99.xml).

HTTP on 127.0.0.1:8784. It serves the list files that are in its data folder (stubs/listas/data, or
the folder given as the second argument), as they are there at the moment of the request:
  GET /          the names of the files, one a line
  GET /NAME      the file; 404 when the folder has no such file
It counts the downloads of each file while it runs (GET /?descargas gives "NAME COUNT" lines).

    python3 stubs/listas/listas.py [PORT] [DATA_FOLDER]
"""
import os, sys, threading
from collections import Counter
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import unquote, urlparse

PORT = int(sys.argv[1]) if len(sys.argv) > 1 else 8784
DATA = sys.argv[2] if len(sys.argv) > 2 else os.path.join(os.path.dirname(os.path.abspath(__file__)), "data")
LOCK = threading.Lock()
DESCARGAS = Counter()


class Handler(BaseHTTPRequestHandler):
    def do_GET(self):
        url = urlparse(self.path)
        name = unquote(url.path.strip("/"))
        if not name:
            with LOCK:
                lines = [f"{k} {v}" for k, v in sorted(DESCARGAS.items())] if url.query == "descargas" else \
                        sorted(f for f in os.listdir(DATA) if os.path.isfile(os.path.join(DATA, f)))
            return self.answer(200, ("\n".join(lines) + "\n").encode("utf-8"), "text/plain; charset=utf-8")
        path = os.path.join(DATA, os.path.basename(name))
        if not os.path.isfile(path):
            return self.answer(404, b"No existe el archivo\n", "text/plain; charset=utf-8")
        with open(path, "rb") as f:
            body = f.read()
        with LOCK:
            DESCARGAS[os.path.basename(name)] += 1
        self.answer(200, body, "application/xml" if path.lower().endswith(".xml") else "text/csv; charset=utf-8")

    def answer(self, code, body, ctype):
        self.send_response(code)
        self.send_header("Content-Type", ctype)
        self.send_header("Content-Length", str(len(body)))
        self.end_headers()
        self.wfile.write(body)

    def log_message(self, *args):
        pass


ThreadingHTTPServer(("127.0.0.1", PORT), Handler).serve_forever()
