#!/usr/bin/env python3
"""Stand-in for the vendor's update site (http://www.vendor.example).

Listens on 127.0.0.1 as the HTTP proxy that FileOps reaches through http_proxy, and answers
GET http://www.vendor.example/update/PRODUCT.txt with the latest version of PRODUCT, read at
each request from the versions file (one "product version" a line, # for comments). Prints
its port first.
"""
import argparse
import http.server
import urllib.parse

SITE = 'www.vendor.example'


def main():
    parser = argparse.ArgumentParser()
    parser.add_argument('--port', type=int, default=0)
    parser.add_argument('--versions', required=True)
    args = parser.parse_args()

    class Handler(http.server.BaseHTTPRequestHandler):
        def do_GET(self):
            url = urllib.parse.urlsplit(self.path)
            product = url.path.rsplit('/', 1)[-1][:-len('.txt')] if url.path.startswith('/update/') and url.path.endswith('.txt') else None
            versions = {}
            with open(args.versions) as f:
                for line in f:
                    if line.split() and not line.startswith('#'):
                        name, version = line.split()[:2]
                        versions[name.lower()] = version
            if url.hostname != SITE or product is None or product.lower() not in versions:
                self.send_error(404)
                return
            body = versions[product.lower()].encode()
            self.send_response(200)
            self.send_header('Content-Type', 'text/plain')
            self.send_header('Content-Length', str(len(body)))
            self.end_headers()
            self.wfile.write(body)

    server = http.server.HTTPServer(('127.0.0.1', args.port), Handler)
    print(server.server_port, flush=True)
    server.serve_forever()


if __name__ == '__main__':
    main()
