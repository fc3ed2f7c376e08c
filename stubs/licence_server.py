#!/usr/bin/env python3
# STAND-IN for the licence server (not the real server): answers the six web-service calls of
# ServerIF (002) on this machine and always refuses. No input makes it grant a licence.
# Start: python3 stubs/licence_server.py [port]   (listens on 127.0.0.1, port 8731 by default)
import re
import sys
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from xml.sax.saxutils import escape

MSG = "refused by the licence server stand-in"
LOGIN = "<Status>false</Status><ServerMsg>%s</ServerMsg><SQLServerConErr>false</SQLServerConErr>" % MSG
ANSWERS = {
    # login: BDLoginResponse with status false
    "ADLogin": "<BDLoginResponse>%s</BDLoginResponse>" % LOGIN,
    # licence calls: request and reget as BDLicenseResponse whose login response refuses, return as
    # ReturnOneOptionLicenseResponse with a negative code
    "ADLicenseRequest": "<BDLicenseResponse><LoginResponse>%s</LoginResponse></BDLicenseResponse>" % LOGIN,
    "ADLicenseReturn": "<ReturnOneOptionLicenseResponse><Ret>-1</Ret><Status>false</Status><ServerMsg>%s</ServerMsg></ReturnOneOptionLicenseResponse>" % MSG,
    "ADLicenseReget": "<BDLicenseResponse><LoginResponse>%s</LoginResponse></BDLicenseResponse>" % LOGIN,
    # BD calls: BDLicenseResponse whose login response refuses
    "BDLicenseInfo": "<BDLicenseResponse><LoginResponse>%s</LoginResponse></BDLicenseResponse>" % LOGIN,
    "BDLicenseRequest": "<BDLicenseResponse><LoginResponse>%s</LoginResponse></BDLicenseResponse>" % LOGIN,
}
HEAD = '<?xml version="1.0" encoding="utf-16"?>'


class Handler(BaseHTTPRequestHandler):
    protocol_version = "HTTP/1.1"

    def send(self, code, body, ctype="text/xml; charset=utf-8"):
        data = body.encode("utf-8")
        self.send_response(code)
        self.send_header("Content-Type", ctype)
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def do_GET(self):
        self.send(200, "licence server stand-in", "text/plain")

    def do_POST(self):
        body = self.rfile.read(int(self.headers.get("Content-Length", 0))).decode("utf-8", "replace")
        m = re.search(r"<(?:\w+:)?Body[^>]*>\s*<(?:\w+:)?(\w+)", body)
        name = m.group(1) if m else ""
        if name not in ANSWERS:
            self.send(500, "unknown call")
            return
        result = escape(HEAD + ANSWERS[name])
        self.send(200, '<?xml version="1.0" encoding="utf-8"?>'
                  '<soap:Envelope xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/"><soap:Body>'
                  '<%sResponse xmlns="http://tempuri.org/"><%sResult>%s</%sResult></%sResponse>'
                  '</soap:Body></soap:Envelope>' % (name, name, result, name, name))

    def log_message(self, *args):
        pass


if __name__ == "__main__":
    ThreadingHTTPServer(("127.0.0.1", int(sys.argv[1]) if len(sys.argv) > 1 else 8731), Handler).serve_forever()
