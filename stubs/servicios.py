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
  POST /reportes-crediticios/<proveedor>   stores a credit-history report (body: its lines); answers how many it holds
  GET  /reportes-crediticios/<proveedor>   the last report stored for that credit bureau (404 when none)
  POST /licencias/...             licences, activations, the free-licence offer: kept, always refused (403)
  Web pages, SMS and WhatsApp (functions web_get/web_post below):
  GET  /paginas/<archivo>         a company web page, from DATOS/paginas (the folder the FTP server publishes to)
  POST /solicitudes/<pagina>      stores a loan request sent by a page's form (form fields); answers its number
  GET  /solicitudes/<pagina>      the requests stored for a page (JSON list of their fields)
  GET  /sms/gateway.ashx?producttoken=&body=&to=&from=&reference=[&scheduledatetime=]   sends (stores) one SMS, scheduled when asked
  GET  /sms/<cuenta>              the SMS sent with an account (JSON list)
  POST /whatsapp/<telefono>       sends (stores) one WhatsApp message (JSON: texto, archivo, imagen in base64)
  GET  /whatsapp/<telefono>       the messages sent to a number (JSON list, without the images)

  python3 stubs/servicios.py [--puerto 8765] [--datos stubs/datos]
"""
import argparse, base64, json, os, re, threading, urllib.parse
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
        return {'soporte': {}, 'hospedaje': {}, 'peticiones': [], 'registros': {}, 'licencias': []}
    with open(archivo, encoding='utf-8') as f:
        datos = json.load(f)
    for clave, vacio in (('registros', {}), ('licencias', [])):
        datos.setdefault(clave, vacio)
    return datos


def guardar(datos):
    with open(archivo, 'w', encoding='utf-8') as f:
        json.dump(datos, f, ensure_ascii=False, indent=1)


def reporte_crediticio(peticion):
    """Credit-bureau reports, kept per bureau in the order they arrive."""
    proveedor = peticion.path.split('/', 2)[2]
    with candado:
        datos = leer()
        reportes = datos.setdefault('reportes_crediticios', {}).setdefault(proveedor, [])
        if peticion.command == 'POST':
            reportes.append(peticion.cuerpo())
            guardar(datos)
            return peticion.responder(201, len(reportes))
    return peticion.responder(200, reportes[-1]) if reportes else peticion.responder(404, 'sin reportes')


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
        if web_get(self):
            return
        if self.path.startswith('/reportes-crediticios/'):
            return reporte_crediticio(self)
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
        if web_post(self):
            return
        if self.path.startswith('/reportes-crediticios/'):
            return reporte_crediticio(self)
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
        self.responder(404, 'no existe')

    def log_message(self, *a):
        pass


# --- Web pages, SMS and WhatsApp -------------------------------------------------------------
os.makedirs(os.path.join(args.datos, 'paginas'), exist_ok=True)
archivo_web = os.path.join(args.datos, 'web.json')


def leer_web():
    if not os.path.exists(archivo_web):
        return {'solicitudes': {}, 'sms': [], 'whatsapp': []}
    with open(archivo_web, encoding='utf-8') as f:
        return json.load(f)


def guardar_web(datos):
    with open(archivo_web, 'w', encoding='utf-8') as f:
        json.dump(datos, f, ensure_ascii=False, indent=1)


def responder_json(h, codigo, valor):
    cuerpo = json.dumps(valor, ensure_ascii=False).encode('utf-8')
    h.send_response(codigo)
    h.send_header('Content-Type', 'application/json; charset=utf-8')
    h.send_header('Content-Length', str(len(cuerpo)))
    h.end_headers()
    h.wfile.write(cuerpo)


def web_get(h):
    ruta, _, consulta = h.path.partition('?')
    m = re.fullmatch(r'/paginas/([\w.-]+)', ruta)
    if m:
        archivo = os.path.join(args.datos, 'paginas', m.group(1))
        if not os.path.isfile(archivo):
            h.responder(404, 'no existe')
            return True
        with open(archivo, 'rb') as f:
            cuerpo = f.read()
        h.send_response(200)
        h.send_header('Content-Type', 'text/html; charset=utf-8')
        h.send_header('Content-Length', str(len(cuerpo)))
        h.end_headers()
        h.wfile.write(cuerpo)
        return True
    m = re.fullmatch(r'/solicitudes/(\w+)', ruta)
    if m:
        with candado:
            responder_json(h, 200, leer_web()['solicitudes'].get(m.group(1), []))
        return True
    if ruta == '/sms/gateway.ashx':
        campos = {k: v[0] for k, v in urllib.parse.parse_qs(consulta).items()}
        if not campos.get('producttoken') or not campos.get('to') or not campos.get('body'):
            h.responder(400, 'faltan producttoken, to o body')
            return True
        with candado:
            datos = leer_web()
            datos['sms'].append(campos)
            guardar_web(datos)
            h.responder(200, len(datos['sms']))
        return True
    m = re.fullmatch(r'/(sms|whatsapp)/([^/]+)', ruta)
    if m:
        clave = urllib.parse.unquote(m.group(2))
        with candado:
            if m.group(1) == 'sms':
                lista = [s for s in leer_web()['sms'] if s.get('producttoken') == clave]
            else:
                lista = [{k: v for k, v in w.items() if k != 'imagen'} for w in leer_web()['whatsapp'] if w['telefono'] == clave]
        responder_json(h, 200, lista)
        return True
    return False


def web_post(h):
    m = re.fullmatch(r'/solicitudes/(\w+)', h.path)
    if m:
        campos = {k: v[0] for k, v in urllib.parse.parse_qs(h.cuerpo()).items()}
        with candado:
            datos = leer_web()
            lista = datos['solicitudes'].setdefault(m.group(1), [])
            lista.append(campos)
            guardar_web(datos)
            h.responder(201, 'Solicitud recibida, número %d' % len(lista))
        return True
    m = re.fullmatch(r'/whatsapp/(\d+)', h.path)
    if m:
        mensaje = json.loads(h.cuerpo())
        mensaje['telefono'] = m.group(1)
        if mensaje.get('imagen'):
            base64.b64decode(mensaje['imagen'], validate=True)
        with candado:
            datos = leer_web()
            datos['whatsapp'].append(mensaje)
            guardar_web(datos)
            h.responder(201, len(datos['whatsapp']))
        return True
    return False


ThreadingHTTPServer(('127.0.0.1', args.puerto), Servicios).serve_forever()
