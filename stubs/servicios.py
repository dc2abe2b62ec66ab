#!/usr/bin/env python3
"""Stand-in for the maker's web services (updates, support, hosting, licences), Python standard
library only. It keeps what it is sent in DATOS/servicios.json and serves it back:

  GET  /actualizaciones/version   newest patch number among DATOS/parches/SistemaParche<N>.exe (0 when none)
  GET  /soporte/<instalacion>     days of technical support left for an installation (0 when none recorded)
  PUT  /soporte/<instalacion>     records the days of support (body: the number)
  POST /soporte/peticiones        stores a support request (body: its text); answers its number
  GET  /hospedaje/<instalacion>   days of data hosting left (0 when none recorded)
  PUT  /hospedaje/<instalacion>   records the days of hosting (body: the number)
  POST /registro                  registers an installation (body: its data); answers 201
  GET  /registro/<instalacion>    what the installation registered (404 when nothing)
  POST /licencias/...             licences, activations, the free-licence offer: kept, always refused (403)
  POST /whatsapp/mensajes         sends a WhatsApp message (form: telefono, texto, and archivo + datos in
                                  base64 for an image or document); answers its number
  GET  /whatsapp/mensajes         the messages sent, as JSON
  GET  /sms/gateway.ashx?to=..&body=..  sends an SMS (the SMS gateway's query); GET /sms/mensajes lists them

  python3 stubs/servicios.py [--puerto 8765] [--datos stubs/datos]
"""
import argparse, json, os, re, threading, urllib.parse
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer

parser = argparse.ArgumentParser()
parser.add_argument('--puerto', type=int, default=8765)
parser.add_argument('--datos', default=os.path.join(os.path.dirname(os.path.abspath(__file__)), 'datos'))
args = parser.parse_args()
os.makedirs(os.path.join(args.datos, 'parches'), exist_ok=True)
archivo = os.path.join(args.datos, 'servicios.json')
candado = threading.Lock()


def leer():
    if not os.path.exists(archivo):
        return {'soporte': {}, 'hospedaje': {}, 'peticiones': [], 'registros': {}, 'licencias': [], 'whatsapp': [], 'sms': []}
    with open(archivo, encoding='utf-8') as f:
        datos = json.load(f)
    for clave, vacio in (('registros', {}), ('licencias', []), ('whatsapp', []), ('sms', [])):
        datos.setdefault(clave, vacio)
    return datos


def guardar(datos):
    with open(archivo, 'w', encoding='utf-8') as f:
        json.dump(datos, f, ensure_ascii=False, indent=1)


class Servicios(BaseHTTPRequestHandler):
    def responder(self, codigo, texto):
        cuerpo = str(texto).encode('utf-8')
        self.send_response(codigo)
        self.send_header('Content-Type', 'text/plain; charset=utf-8')
        self.send_header('Content-Length', str(len(cuerpo)))
        self.end_headers()
        self.wfile.write(cuerpo)

    def cuerpo(self):
        return self.rfile.read(int(self.headers.get('Content-Length', 0))).decode('utf-8')

    def do_GET(self):
        if self.path == '/actualizaciones/version':
            numeros = [int(m.group(1)) for n in os.listdir(os.path.join(args.datos, 'parches'))
                       for m in [re.fullmatch(r'SistemaParche(\d+)\.exe', n)] if m]
            return self.responder(200, max(numeros, default=0))
        m = re.fullmatch(r'/(soporte|hospedaje)/(\w+)', self.path)
        if m:
            with candado:
                return self.responder(200, leer()[m.group(1)].get(m.group(2), 0))
        m = re.fullmatch(r'/registro/(\w+)', self.path)
        if m:
            with candado:
                registro = leer()['registros'].get(m.group(1))
            return self.responder(200, registro) if registro else self.responder(404, 'no registrada')
        if self.path in ('/whatsapp/mensajes', '/sms/mensajes'):
            with candado:
                return self.responder(200, json.dumps(leer()[self.path.split('/')[1]], ensure_ascii=False))
        if self.path.startswith('/sms/gateway.ashx?'):
            campos = {k: v[0] for k, v in urllib.parse.parse_qs(urllib.parse.urlsplit(self.path).query).items()}
            if not campos.get('to'):
                return self.responder(400, 'falta el destinatario')
            with candado:
                datos = leer()
                datos['sms'].append(campos)
                guardar(datos)
                return self.responder(200, len(datos['sms']))
        self.responder(404, 'no existe')

    def do_PUT(self):
        m = re.fullmatch(r'/(soporte|hospedaje)/(\w+)', self.path)
        if not m:
            return self.responder(404, 'no existe')
        dias = int(self.cuerpo())
        with candado:
            datos = leer()
            datos[m.group(1)][m.group(2)] = dias
            guardar(datos)
        self.responder(200, dias)

    def do_POST(self):
        if self.path.startswith('/licencias/'):
            texto = self.cuerpo()
            with candado:
                datos = leer()
                datos['licencias'].append(self.path + '\n' + texto)
                guardar(datos)
            return self.responder(403, 'Licencia rechazada')
        if self.path == '/registro':
            texto = self.cuerpo()
            m = re.search(r'^Instalación: (\w+)$', texto, re.M)
            if not m:
                return self.responder(400, 'falta la instalación')
            with candado:
                datos = leer()
                datos['registros'][m.group(1)] = texto
                guardar(datos)
            return self.responder(201, 'registrada')
        if self.path == '/soporte/peticiones':
            texto = self.cuerpo()
            with candado:
                datos = leer()
                datos['peticiones'].append(texto)
                guardar(datos)
                return self.responder(201, len(datos['peticiones']))
        if self.path == '/whatsapp/mensajes':
            campos = {k: v[0] for k, v in urllib.parse.parse_qs(self.cuerpo()).items()}
            if not campos.get('telefono'):
                return self.responder(400, 'falta el teléfono')
            with candado:
                datos = leer()
                datos['whatsapp'].append(campos)
                guardar(datos)
                return self.responder(201, len(datos['whatsapp']))
        self.responder(404, 'no existe')

    def log_message(self, *a):
        pass


ThreadingHTTPServer(('127.0.0.1', args.puerto), Servicios).serve_forever()
