#!/usr/bin/env python3
"""Stand-in for the client's web service that CancelaNET calls through CLS_WELLARIO_BAL before it
accepts a cancellation: the client reports which invoices may be cancelled, and the service answers
from those reports. State lives in memory while the program runs.

SOAP 1.1 on 127.0.0.1:8783 (any path); the operation is the element inside soap:Body, its
parameters are its child elements:
  ReportarFacturaCancelable  uuid[, rfc, cancelable (true|false, default true)]
                             records the client's report; estado 0
  any other operation with a uuid parameter (the check; uuid[, rfc, observaciones]):
                             estado 0 when the client reported the UUID as cancellable (for that RFC
                             when both give one), 1 when it reported it as not cancellable or never
                             reported it
The answer is <{operation}Response><{operation}Result><estado/><mensaje/></...>; a request that is not a
SOAP envelope, or an operation without uuid, gets a soap:Fault (HTTP 500).
"""
import re, sys, threading
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from xml.etree import ElementTree as ET

SOAP = "http://schemas.xmlsoap.org/soap/envelope/"
LOCK = threading.Lock()
FACTURAS = {}  # uuid (upper) -> dict(rfc, cancelable)


def local(tag):
    return tag.rsplit("}", 1)[-1]


def decode(name):  # names as XmlConvert.EncodeLocalName writes them
    return re.sub(r"_x([0-9A-Fa-f]{4})_", lambda m: chr(int(m.group(1), 16)), name)


def envelope(body):
    env = ET.Element(f"{{{SOAP}}}Envelope")
    ET.SubElement(env, f"{{{SOAP}}}Body").append(body)
    return b'<?xml version="1.0" encoding="utf-8"?>' + ET.tostring(env, encoding="utf-8")


def fault(message):
    f = ET.Element(f"{{{SOAP}}}Fault")
    ET.SubElement(f, "faultcode").text = "soap:Client"
    ET.SubElement(f, "faultstring").text = message
    return envelope(f)


def answer(ns, tag, estado, mensaje):
    resp = ET.Element(f"{ns}{tag}Response")
    res = ET.SubElement(resp, f"{ns}{tag}Result")
    ET.SubElement(res, f"{ns}estado").text = str(estado)
    ET.SubElement(res, f"{ns}mensaje").text = mensaje
    return envelope(resp)


def handle(op, params):
    uuid = params.get("uuid", "").strip().upper()
    rfc = params.get("rfc", "").strip().upper()
    if not uuid:
        return None
    with LOCK:
        if op == "ReportarFacturaCancelable":
            cancelable = params.get("cancelable", "true").strip().lower() not in ("false", "0", "no")
            FACTURAS[uuid] = {"rfc": rfc, "cancelable": cancelable}
            return 0, f"Factura {uuid} reportada como {'cancelable' if cancelable else 'no cancelable'}."
        f = FACTURAS.get(uuid)
    if f is None:
        return 1, f"El cliente no ha reportado la factura {uuid} como cancelable."
    if rfc and f["rfc"] and rfc != f["rfc"]:
        return 1, f"La factura {uuid} no fue reportada para el RFC {rfc}."
    if not f["cancelable"]:
        return 1, f"El cliente reportó la factura {uuid} como no cancelable."
    return 0, f"La factura {uuid} se puede cancelar."


class Handler(BaseHTTPRequestHandler):
    def do_POST(self):
        data = self.rfile.read(int(self.headers.get("Content-Length") or 0))
        try:
            body = ET.fromstring(data).find(f"{{{SOAP}}}Body")
            call = list(body)[0]
        except Exception:
            return self.send(500, fault("La petición no es un sobre SOAP."))
        ns = call.tag[: call.tag.index("}") + 1] if call.tag.startswith("{") else ""
        op = decode(local(call.tag))
        result = handle(op, {decode(local(c.tag)): (c.text or "") for c in call})
        if result is None:
            return self.send(500, fault(f"La operación {op} requiere el parámetro uuid."))
        self.send(200, answer(ns, local(call.tag), *result))

    def send(self, code, payload):
        self.send_response(code)
        self.send_header("Content-Type", "text/xml; charset=utf-8")
        self.send_header("Content-Length", str(len(payload)))
        self.end_headers()
        self.wfile.write(payload)

    def log_message(self, *args):
        pass


if __name__ == "__main__":
    ThreadingHTTPServer(("127.0.0.1", int(sys.argv[1]) if len(sys.argv) > 1 else 8783), Handler).serve_forever()
