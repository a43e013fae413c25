#!/usr/bin/env python3
"""Stand-in for the mail server: an SMTP sink on 127.0.0.1:2525 that accepts any login and keeps
every message it receives as files in a folder (default .data/smtp under the work tree):
N.eml (as received) and N.xml, which tests read back:
<Mensaje><De/><Para><Direccion/>...</Para><Asunto/><Cuerpo/></Mensaje> (decoded; Para = RCPT TO).
"""
import os, socketserver, sys, threading
from email import policy
from email.parser import BytesParser
from xml.etree import ElementTree as ET

FOLDER = sys.argv[2] if len(sys.argv) > 2 else os.path.join(os.path.dirname(__file__), "..", "..", ".data", "smtp")
LOCK = threading.Lock()


def keep(raw, mail_from, rcpts):
    msg = BytesParser(policy=policy.default).parsebytes(raw)
    part = msg.get_body(preferencelist=("html", "plain"))
    root = ET.Element("Mensaje")
    ET.SubElement(root, "De").text = mail_from
    para = ET.SubElement(root, "Para")
    for r in rcpts:
        ET.SubElement(para, "Direccion").text = r
    ET.SubElement(root, "Asunto").text = str(msg.get("Subject", ""))
    ET.SubElement(root, "Cuerpo").text = part.get_content() if part else ""
    with LOCK:
        n = len([f for f in os.listdir(FOLDER) if f.endswith(".eml")]) + 1
        with open(os.path.join(FOLDER, f"{n}.eml"), "wb") as f:
            f.write(raw)
        tmp = os.path.join(FOLDER, f"{n}.tmp")
        ET.ElementTree(root).write(tmp, encoding="utf-8", xml_declaration=True)
        os.replace(tmp, os.path.join(FOLDER, f"{n}.xml"))


def address(arg):
    return arg.split(":", 1)[1].strip().split()[0].strip("<>") if ":" in arg else ""


class Session(socketserver.StreamRequestHandler):
    def say(self, line):
        self.wfile.write((line + "\r\n").encode())

    def handle(self):
        self.say("220 localhost SMTP sink")
        mail_from, rcpts = "", []
        while True:
            line = self.rfile.readline()
            if not line:
                return
            cmd, _, arg = line.decode("utf-8", "replace").strip().partition(" ")
            cmd = cmd.upper()
            if cmd == "EHLO":
                self.wfile.write(b"250-localhost\r\n250-AUTH PLAIN LOGIN\r\n250 8BITMIME\r\n")
            elif cmd == "HELO":
                self.say("250 localhost")
            elif cmd == "AUTH":
                mech, _, initial = arg.partition(" ")
                if mech.upper() == "LOGIN":  # asks for what the client did not send: user, password
                    for prompt in (["334 UGFzc3dvcmQ6"] if initial else ["334 VXNlcm5hbWU6", "334 UGFzc3dvcmQ6"]):
                        self.say(prompt)
                        self.rfile.readline()
                elif not initial:
                    self.say("334 ")
                    self.rfile.readline()
                self.say("235 Authentication successful")
            elif cmd == "MAIL":
                mail_from, rcpts = address(arg), []
                self.say("250 OK")
            elif cmd == "RCPT":
                rcpts.append(address(arg))
                self.say("250 OK")
            elif cmd == "DATA":
                self.say("354 End data with <CR><LF>.<CR><LF>")
                lines = []
                while True:
                    l = self.rfile.readline()
                    if not l or l in (b".\r\n", b".\n"):
                        break
                    lines.append(l[1:] if l.startswith(b"..") else l)
                keep(b"".join(lines), mail_from, rcpts)
                self.say("250 OK queued")
            elif cmd == "RSET":
                mail_from, rcpts = "", []
                self.say("250 OK")
            elif cmd == "QUIT":
                self.say("221 Bye")
                return
            else:
                self.say("250 OK")


if __name__ == "__main__":
    os.makedirs(FOLDER, exist_ok=True)
    socketserver.ThreadingTCPServer.allow_reuse_address = True
    socketserver.ThreadingTCPServer(("127.0.0.1", int(sys.argv[1]) if len(sys.argv) > 1 else 2525), Session).serve_forever()
