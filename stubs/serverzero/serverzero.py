#!/usr/bin/env python3
"""Stand-in for MINETRA's Server Zero, the process monitor that programs report their progress to.

TCP on 127.0.0.1:<port>, lines of text separated by "|":
  client -> HELLO|id|name|module|description|monitorable   a process presents itself
  server -> REQ|n|GetProgressValue                          asked of every connected process every 0.2 s
  client -> RESP|n|OK|description                           its progress text
  client -> BYE                                             it ends
Every line a process sends is kept, with the time, in <folder>/<id>.log (default .data/serverzero).
"""
import os, socketserver, sys, threading, time
from datetime import datetime

FOLDER = sys.argv[2] if len(sys.argv) > 2 else os.path.join(os.path.dirname(__file__), "..", "..", ".data", "serverzero")
os.makedirs(FOLDER, exist_ok=True)


class Handler(socketserver.StreamRequestHandler):
    def handle(self):
        client = "unknown"
        stop = threading.Event()
        lock = threading.Lock()

        def ask():
            n = 0
            while not stop.wait(0.2):
                n += 1
                try:
                    with lock:
                        self.wfile.write(f"REQ|{n}|GetProgressValue\n".encode())
                except OSError:
                    return
        threading.Thread(target=ask, daemon=True).start()
        try:
            for raw in self.rfile:
                line = raw.decode("utf-8", "replace").rstrip("\r\n")
                parts = line.split("|")
                if parts[0] == "HELLO" and len(parts) > 1:
                    client = "".join(c for c in parts[1] if c.isalnum() or c in "-_") or "unknown"
                with open(os.path.join(FOLDER, client + ".log"), "a", encoding="utf-8") as f:
                    f.write(f"{datetime.now().isoformat(timespec='milliseconds')} {line}\n")
                if parts[0] == "BYE":
                    break
        finally:
            stop.set()


class Server(socketserver.ThreadingTCPServer):
    daemon_threads = True
    allow_reuse_address = True


if __name__ == "__main__":
    port = int(sys.argv[1]) if len(sys.argv) > 1 else 8785
    with Server(("127.0.0.1", port), Handler) as s:
        s.serve_forever()
