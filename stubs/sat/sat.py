#!/usr/bin/env python3
"""Stand-in for the SAT services CFDI use: status of a CFDI (UUID, RFCs, total), cancellation
of an issued CFDI, the cancellation requests pending for a receiver RFC, accepting or rejecting
one, and the acknowledgement (acuse) XML. State lives in memory while the program runs.

HTTP on 127.0.0.1:8781; form-encoded POST (or GET query), XML answers:
  cfdi        uuid, emisor, receptor, total[, cancelable]  registers an issued CFDI (for tests);
              cancelable: "Cancelable sin aceptación" | "Cancelable con aceptación" (default) | "No cancelable"
  consulta    uuid, emisor, receptor, total                  <Consulta><Estado/><EsCancelable/><EstatusCancelacion/>
  cancelar    uuid, emisor[, receptor, total, motivo]        acuse; EstatusUUID 201 done, 202 already cancelled,
              205 unknown UUID, 203 emisor does not own it, 206 not cancellable; a CFDI that needs the
              receiver's acceptance becomes a request pending for the receiver ("En proceso")
  pendientes  receptor                                       <Pendientes><UUID RfcEmisor= Total=/>...</Pendientes>
  respuesta   receptor, uuid, respuesta (Aceptacion|Rechazo)[, motivo]
              acuse; EstatusUUID 1000 recorded, 1001 no request pending for that receiver
  acuse       uuid                                           the last acuse of the UUID (404 when none)
"""
import sys, threading
from datetime import datetime
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import parse_qs, urlparse
from xml.etree import ElementTree as ET

LOCK = threading.Lock()
CFDIS = {}      # uuid -> dict(emisor, receptor, total, cancelable, estado, estatus)
PENDIENTES = {} # receptor -> [uuid, ...]
ACUSES = {}     # uuid -> xml text


def xml(tag, **children):
    root = ET.Element(tag)
    for k, v in children.items():
        ET.SubElement(root, k).text = str(v)
    return root


def acuse(tag, rfc_attr, rfc, uuid, code, **extra):
    root = ET.Element(tag, {"Fecha": datetime.now().isoformat(timespec="seconds"), rfc_attr: rfc})
    folios = ET.SubElement(root, "Folios")
    ET.SubElement(folios, "UUID").text = uuid
    ET.SubElement(folios, "EstatusUUID").text = code
    for k, v in extra.items():
        ET.SubElement(folios, k).text = v
    ACUSES[uuid] = ET.tostring(root, encoding="unicode")
    return root


def same_total(a, b):
    try:
        return abs(float(a) - float(b)) < 0.005
    except ValueError:
        return False


def handle(path, p):
    uuid = p.get("uuid", "").upper()
    if path == "cfdi":
        CFDIS[uuid] = dict(emisor=p["emisor"], receptor=p["receptor"], total=p["total"],
                           cancelable=p.get("cancelable", "Cancelable con aceptación"),
                           estado="Vigente", estatus="")
        return 200, xml("CFDI", UUID=uuid, Estado="Vigente")
    if path == "consulta":
        c = CFDIS.get(uuid)
        if not c or c["emisor"] != p.get("emisor") or c["receptor"] != p.get("receptor") or not same_total(c["total"], p.get("total", "")):
            return 200, xml("Consulta", CodigoEstatus="N - 602: Comprobante no encontrado.", Estado="No Encontrado", EsCancelable="", EstatusCancelacion="")
        return 200, xml("Consulta", CodigoEstatus="S - Comprobante obtenido satisfactoriamente.", Estado=c["estado"],
                        EsCancelable=c["cancelable"], EstatusCancelacion=c["estatus"])
    if path == "cancelar":
        c, emisor = CFDIS.get(uuid), p.get("emisor", "")
        if not c:
            code = "205"
        elif c["emisor"] != emisor:
            code = "203"
        elif c["estado"] == "Cancelado" or c["estatus"] == "En proceso":
            code = "202"
        elif c["cancelable"] == "No cancelable":
            code = "206"
        elif c["cancelable"] == "Cancelable sin aceptación":
            c.update(estado="Cancelado", estatus="Cancelado sin aceptación")
            code = "201"
        else:
            c["estatus"] = "En proceso"
            PENDIENTES.setdefault(c["receptor"], []).append(uuid)
            code = "201"
        return 200, acuse("Acuse", "RfcEmisor", emisor, uuid, code, Motivo=p.get("motivo", ""))
    if path == "pendientes":
        root = ET.Element("Pendientes")
        for u in PENDIENTES.get(p.get("receptor", ""), []):
            ET.SubElement(root, "UUID", RfcEmisor=CFDIS[u]["emisor"], Total=CFDIS[u]["total"]).text = u
        return 200, root
    if path == "respuesta":
        receptor, respuesta = p.get("receptor", ""), p.get("respuesta", "")
        pend = PENDIENTES.get(receptor, [])
        if uuid not in pend or respuesta not in ("Aceptacion", "Rechazo"):
            code = "1001"
        else:
            pend.remove(uuid)
            if respuesta == "Aceptacion":
                CFDIS[uuid].update(estado="Cancelado", estatus="Cancelado con aceptación")
            else:
                CFDIS[uuid]["estatus"] = "Solicitud rechazada"
            code = "1000"
        return 200, acuse("AcuseAceptacionRechazo", "RfcReceptor", receptor, uuid, code, Respuesta=respuesta)
    if path == "acuse":
        if uuid not in ACUSES:
            return 404, xml("Error", Mensaje="Sin acuse para " + uuid)
        return 200, ET.fromstring(ACUSES[uuid])
    return 404, xml("Error", Mensaje="Servicio desconocido: " + path)


class Handler(BaseHTTPRequestHandler):
    def answer(self, query):
        params = {k: v[0] for k, v in parse_qs(query, keep_blank_values=True).items()}
        try:
            with LOCK:
                status, root = handle(urlparse(self.path).path.strip("/"), params)
        except KeyError as e:
            status, root = 400, xml("Error", Mensaje="Falta el dato " + str(e))
        body = ET.tostring(root, encoding="utf-8", xml_declaration=True)
        self.send_response(status)
        self.send_header("Content-Type", "application/xml; charset=utf-8")
        self.send_header("Content-Length", str(len(body)))
        self.end_headers()
        self.wfile.write(body)

    def do_GET(self):
        self.answer(urlparse(self.path).query)

    def do_POST(self):
        self.answer(self.rfile.read(int(self.headers.get("Content-Length", 0))).decode("utf-8"))

    def log_message(self, *args):
        pass


if __name__ == "__main__":
    ThreadingHTTPServer(("127.0.0.1", int(sys.argv[1]) if len(sys.argv) > 1 else 8781), Handler).serve_forever()
