#!/usr/bin/env python3
# Stand-in for the web sites the programs reach and that can't be had here: a local HTTP proxy.
# It answers plain proxied requests (absolute URL in the request line) and "CONNECT host:443" by doing
# TLS itself with a certificate for that host, signed by a CA made at start-up. Each site is a module
# in sites/ with HOSTS (host names) and handle(method, path, query, headers, body) -> (status, headers,
# body); query is a dict of the first value of each parameter, headers["Host"] the host name asked for.
# Hosts no module serves answer 502.
# Env: STUB_PORT (default 8888, 0 picks a free one), STUB_DIR (where ca.crt, the certificates and the
# file "port" are written; a new temp dir when unset).
import http.server, importlib, os, pkgutil, socketserver, ssl, subprocess, sys, tempfile, threading
from urllib.parse import urlsplit, parse_qsl

HERE = os.path.dirname(os.path.abspath(__file__))
sys.dont_write_bytecode = True
sys.path.insert(0, HERE)
import sites

SITES = {}
for m in pkgutil.iter_modules(sites.__path__):
    mod = importlib.import_module("sites." + m.name)
    for h in getattr(mod, "HOSTS", []):
        SITES[h] = mod.handle

DIR = os.environ.get("STUB_DIR") or tempfile.mkdtemp(prefix="stubs-")
_lock = threading.Lock()
_contexts = {}


def openssl(*args):
    subprocess.run(["openssl"] + list(args), cwd=DIR, check=True, capture_output=True)


def make_ca():
    if not os.path.exists(os.path.join(DIR, "ca.crt")):
        openssl("req", "-x509", "-newkey", "rsa:2048", "-nodes", "-days", "30", "-subj", "/CN=Local stand-in CA",
                "-keyout", "ca.key", "-out", "ca.crt")
    if not os.path.exists(os.path.join(DIR, "host.key")):
        openssl("genrsa", "-out", "host.key", "2048")


def context_for(host):
    """TLS context with a certificate for host, signed by the CA (made once per host)."""
    with _lock:
        if host not in _contexts:
            crt = host + ".crt"
            with open(os.path.join(DIR, host + ".ext"), "w") as f:
                f.write("subjectAltName=DNS:%s\nextendedKeyUsage=serverAuth\n" % host)
            openssl("req", "-new", "-key", "host.key", "-subj", "/CN=" + host, "-out", host + ".csr")
            openssl("x509", "-req", "-in", host + ".csr", "-CA", "ca.crt", "-CAkey", "ca.key", "-CAcreateserial",
                    "-days", "30", "-extfile", host + ".ext", "-out", crt)
            ctx = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
            ctx.load_cert_chain(os.path.join(DIR, crt), os.path.join(DIR, "host.key"))
            _contexts[host] = ctx
        return _contexts[host]


class Proxy(http.server.BaseHTTPRequestHandler):
    protocol_version = "HTTP/1.1"
    tls_host = None

    def log_message(self, fmt, *args):
        sys.stderr.write("stub: %s %s\n" % (self.tls_host or "", fmt % args))

    def do_CONNECT(self):
        host = self.path.split(":")[0].lower()
        if host not in SITES:
            return self.reply(502, {}, b"no stand-in for " + host.encode())
        self.send_response(200, "Connection established")
        self.end_headers()
        self.wfile.flush()
        conn = context_for(host).wrap_socket(self.connection, server_side=True)
        self.connection, self.tls_host = conn, host
        self.rfile = conn.makefile("rb")
        self.wfile = socketserver._SocketWriter(conn)

    def any(self):
        u = urlsplit(self.path)
        host = (self.tls_host or u.hostname or self.headers.get("Host", "")).split(":")[0].lower()
        n = int(self.headers.get("Content-Length") or 0)
        body = self.rfile.read(n) if n else b""
        while "chunked" in self.headers.get("Transfer-Encoding", ""):
            n = int(self.rfile.readline().split(b";")[0], 16)
            body += self.rfile.read(n + 2)[:n]
            if n == 0:
                break
        del self.headers["Host"]
        self.headers["Host"] = host
        handler = SITES.get(host)
        if handler is None:
            return self.reply(502, {}, b"no stand-in for " + host.encode())
        query = {}
        for k, v in parse_qsl(u.query, keep_blank_values=True):
            query.setdefault(k, v)
        try:
            status, headers, out = handler(self.command, u.path or "/", query, self.headers, body)
        except Exception as e:
            status, headers, out = 500, {}, repr(e)
        self.reply(status, headers, out)

    do_GET = do_POST = do_HEAD = any

    def reply(self, status, headers, body):
        if isinstance(body, str):
            body = body.encode("utf-8")
        self.send_response(status)
        headers = dict(headers)
        headers.setdefault("Content-Type", "text/html; charset=utf-8")
        # A length of None sends none: the body then ends with the connection.
        headers.setdefault("Content-Length", str(len(body)))
        if headers["Content-Length"] is None:
            del headers["Content-Length"]
            headers["Connection"] = "close"
        for k, v in headers.items():
            self.send_header(k, v)
        self.end_headers()
        if self.command != "HEAD":
            self.wfile.write(body)


class Server(http.server.ThreadingHTTPServer):
    daemon_threads = True


if __name__ == "__main__":
    make_ca()
    srv = Server(("127.0.0.1", int(os.environ.get("STUB_PORT", "8888"))), Proxy)
    with open(os.path.join(DIR, "port"), "w") as f:
        f.write(str(srv.server_address[1]))
    print("stand-in proxy on 127.0.0.1:%d, CA %s" % (srv.server_address[1], os.path.join(DIR, "ca.crt")), flush=True)
    srv.serve_forever()
