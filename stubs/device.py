#!/usr/bin/python3
# Stand-in for WiFi modules (a device, not rebuilt here): each module it plays answers the
# search broadcast, serves its folder by FTP (admin/admin, through pyftpdlib) and by HTTP.
# Usage: device.py [--root DIR] [ADDRESS ...]   (default 127.0.0.2 127.0.0.3; loopback only)
import argparse, base64, functools, http.server, os, socket, tempfile, threading
from pyftpdlib.authorizers import DummyAuthorizer
from pyftpdlib.handlers import FTPHandler
from pyftpdlib.ioloop import IOLoop
from pyftpdlib.servers import FTPServer

SEARCH_PORT = 1500  # cvForm.SEARCH_PORT
AUTH = "Basic " + base64.b64encode(b"admin:admin").decode()


class Page(http.server.SimpleHTTPRequestHandler):
    def do_GET(self):
        auth = self.headers.get("Authorization")
        if auth is not None and auth != AUTH:
            self.send_error(401)
        else:
            super().do_GET()


def module(address, folder):
    os.makedirs(folder, exist_ok=True)
    users = DummyAuthorizer()
    users.add_user("admin", "admin", folder, perm="elradfmw")
    handler = type("Handler", (FTPHandler,), {"authorizer": users})
    FTPServer((address, 21), handler)
    page = functools.partial(Page, directory=folder)
    web = http.server.ThreadingHTTPServer((address, 80), page)
    threading.Thread(target=web.serve_forever, daemon=True).start()
    answer = socket.socket(socket.AF_INET, socket.SOCK_DGRAM)
    answer.bind((address, 0))
    return answer


def main():
    parser = argparse.ArgumentParser()
    parser.add_argument("--root", default=None)
    parser.add_argument("addresses", nargs="*", default=["127.0.0.2", "127.0.0.3"])
    args = parser.parse_args()
    root = args.root or tempfile.mkdtemp()
    answers = [module(a, os.path.join(root, a)) for a in args.addresses]
    search = socket.socket(socket.AF_INET, socket.SOCK_DGRAM)
    search.setsockopt(socket.SOL_SOCKET, socket.SO_REUSEADDR, 1)
    search.bind(("0.0.0.0", SEARCH_PORT))

    def listen():
        while True:
            packet, sender = search.recvfrom(1024)
            if packet.startswith(b"xc"):
                for answer in answers:
                    answer.sendto(answer.getsockname()[0].encode(), sender)

    threading.Thread(target=listen, daemon=True).start()
    print("modules", " ".join(args.addresses), "in", root, flush=True)
    IOLoop.instance().loop()  # the FTP servers of all modules share this loop


main()
