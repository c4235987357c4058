#!/usr/bin/env python3
"""Stand-in for the ViaCep web service (viacep.com.br cannot be reached here): a small loopback server that
answers ViaCep's XML API from ceps.json beside it.
  GET /ws/{cep}/xml/                     one address, or <xmlcep><erro>true</erro></xmlcep>
  GET /ws/{uf}/{cidade}/{logradouro}/xml/ the addresses of the state's city whose street contains the text
The program's client (Mivorio.ViaCep.ApiViaCep) reads the setting ViaCepUrl, default http://localhost:8095/ws/.
Run: python3 viacep_local.py [port]   (binds 127.0.0.1 only)"""
import json, os, sys, unicodedata, urllib.parse
from http.server import BaseHTTPRequestHandler, HTTPServer
from xml.sax.saxutils import escape

CAMPOS = ("cep", "logradouro", "complemento", "bairro", "localidade", "uf", "ibge")
with open(os.path.join(os.path.dirname(os.path.abspath(__file__)), "ceps.json"), encoding="utf-8") as f:
    ENDERECOS = json.load(f)

def simples(texto):
    return "".join(c for c in unicodedata.normalize("NFD", texto or "") if unicodedata.category(c) != "Mn").lower().strip()

def elemento(nome, e):
    return "<%s>%s</%s>" % (nome, "".join("<%s>%s</%s>" % (c, escape(e.get(c, "")), c) for c in CAMPOS), nome)

class ViaCep(BaseHTTPRequestHandler):
    def do_GET(self):
        partes = [urllib.parse.unquote(p) for p in self.path.split("?")[0].strip("/").split("/")]
        if len(partes) < 3 or partes[0] != "ws" or partes[-1] != "xml":
            return self.responder(400, "<xmlcep><erro>true</erro></xmlcep>")
        if len(partes) == 3:
            cep = "".join(c for c in partes[1] if c.isdigit())
            achado = next((e for e in ENDERECOS if e["cep"].replace("-", "") == cep), None)
            return self.responder(200, elemento("xmlcep", achado) if achado else "<xmlcep><erro>true</erro></xmlcep>")
        if len(partes) == 5:
            uf, cidade, rua = simples(partes[1]), simples(partes[2]), simples(partes[3])
            achados = [e for e in ENDERECOS if simples(e["uf"]) == uf and simples(e["localidade"]) == cidade
                       and len(rua) >= 3 and rua in simples(e["logradouro"])]
            return self.responder(200, "<xmlcep><enderecos>%s</enderecos></xmlcep>" % "".join(elemento("endereco", e) for e in achados))
        return self.responder(400, "<xmlcep><erro>true</erro></xmlcep>")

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
    HTTPServer(("127.0.0.1", int(sys.argv[1]) if len(sys.argv) > 1 else 8095), ViaCep).serve_forever()
