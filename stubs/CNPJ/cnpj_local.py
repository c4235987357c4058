#!/usr/bin/env python3
"""Stand-in for the CNPJ registration services (ReceitaWS, SEFAZ-RS; they cannot be reached here): a small loopback
server that answers a company's registration from empresas.json beside it (made-up companies).
  GET /cnpj/{cnpj}/xml/   <cnpj><status>OK</status><cnpj>..</cnpj><nome>..</nome>...</cnpj>,
                          or <cnpj><status>ERROR</status><message>..</message></cnpj>
The program's screens (frmBuscaCNPJReceitaWS, frm_Busca_Dados_SRF) read the setting CnpjUrl of its .config,
default http://localhost:8096/cnpj/.
Run: python3 cnpj_local.py [port]   (binds 127.0.0.1 only)"""
import json, os, sys
from http.server import BaseHTTPRequestHandler, HTTPServer
from xml.sax.saxutils import escape

CAMPOS = ("cnpj", "nome", "fantasia", "logradouro", "numero", "complemento", "bairro", "municipio", "uf", "ibge",
          "cep", "telefone", "email", "ie")
with open(os.path.join(os.path.dirname(os.path.abspath(__file__)), "empresas.json"), encoding="utf-8") as f:
    EMPRESAS = json.load(f)

def digitos(texto):
    return "".join(c for c in texto if c.isdigit())

class Cnpj(BaseHTTPRequestHandler):
    def do_GET(self):
        partes = self.path.split("?")[0].strip("/").split("/")
        if len(partes) != 3 or partes[0] != "cnpj" or partes[2] != "xml":
            return self.responder(400, "<cnpj><status>ERROR</status><message>Requisição inválida</message></cnpj>")
        numero = digitos(partes[1])
        if len(numero) != 14:
            return self.responder(200, "<cnpj><status>ERROR</status><message>CNPJ inválido</message></cnpj>")
        achada = next((e for e in EMPRESAS if digitos(e["cnpj"]) == numero), None)
        if achada is None:
            return self.responder(200, "<cnpj><status>ERROR</status><message>CNPJ não encontrado</message></cnpj>")
        return self.responder(200, "<cnpj><status>OK</status>%s</cnpj>" % "".join(
            "<%s>%s</%s>" % (c, escape(achada.get(c, "")), c) for c in CAMPOS))

    def responder(self, codigo, corpo):
        dados = ('<?xml version="1.0" encoding="UTF-8"?>' + corpo).encode("utf-8")
        self.send_response(codigo)
        self.send_header("Content-Type", "application/xml; charset=utf-8")
        self.send_header("Content-Length", str(len(dados)))
        self.end_headers()
        self.wfile.write(dados)

    def log_message(self, *args):
        pass

if __name__ == "__main__":
    HTTPServer(("127.0.0.1", int(sys.argv[1]) if len(sys.argv) > 1 else 8096), Cnpj).serve_forever()
