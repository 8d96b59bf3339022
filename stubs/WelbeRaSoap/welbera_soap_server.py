#!/usr/bin/env python3
# Stand-in for the WelbeRaSoap licence and customer server (namespace http://gallavan.com/WelbeRa/)
# that 006_WelbeRa's app.config points at. No licence or customer server is to be had here, so
# every operation, GetServerTime included, is answered with a SOAP fault that refuses it.
# Usage: welbera_soap_server.py [port]   (default 18606, on localhost)
import re
import sys
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer

FAULT = """<?xml version="1.0" encoding="utf-8"?>
<s:Envelope xmlns:s="http://schemas.xmlsoap.org/soap/envelope/"><s:Body><s:Fault>
<faultcode>s:Server</faultcode><faultstring>{0} refused: no licence or customer server is available here.</faultstring>
</s:Fault></s:Body></s:Envelope>"""


class Handler(BaseHTTPRequestHandler):
    def do_POST(self):
        body = self.rfile.read(int(self.headers.get("Content-Length", 0))).decode("utf-8", "replace")
        action = self.headers.get("SOAPAction", "").strip('"').rsplit("/", 1)[-1]
        if not action:
            found = re.search(r"<(?:\w+:)?Body[^>]*>\s*<(?:\w+:)?(\w+)", body)
            action = found.group(1) if found else "Request"
        reply = FAULT.format(action).encode("utf-8")
        self.send_response(500)
        self.send_header("Content-Type", "text/xml; charset=utf-8")
        self.send_header("Content-Length", str(len(reply)))
        self.end_headers()
        self.wfile.write(reply)
        sys.stderr.write("refused %s\n" % action)

    def log_message(self, format, *args):
        pass


if __name__ == "__main__":
    port = int(sys.argv[1]) if len(sys.argv) > 1 else 18606
    ThreadingHTTPServer(("127.0.0.1", port), Handler).serve_forever()
