#!/usr/bin/env python3
"""Stand-in for the update server www.updates.example.

A small HTTP file server on 127.0.0.1 (port 80 by default) serving the files of stubs/updates/
(or --dir). Paths match whatever their letter case, as on the Windows web server the program's
addresses (/Downloads/..., /downloads/...) were written for. A hosts line points the name here:

    127.0.0.1 www.updates.example

    python3 stubs/UpdateServer/updateserver.py [--port 80] [--dir stubs/updates]
"""
import argparse
import functools
import http.server
import os
import urllib.parse


class Handler(http.server.SimpleHTTPRequestHandler):
    def translate_path(self, path):
        found = self.directory
        for part in urllib.parse.unquote(urllib.parse.urlsplit(path).path).split("/"):
            if part in ("", ".", ".."):
                continue
            names = {n.lower(): n for n in os.listdir(found)} if os.path.isdir(found) else {}
            found = os.path.join(found, names.get(part.lower(), part))
        return found


if __name__ == "__main__":
    here = os.path.dirname(os.path.abspath(__file__))
    parser = argparse.ArgumentParser(description="HTTP stand-in for the update server")
    parser.add_argument("--port", type=int, default=80)
    parser.add_argument("--dir", default=os.path.join(os.path.dirname(here), "updates"))
    args = parser.parse_args()
    handler = functools.partial(Handler, directory=os.path.abspath(args.dir))
    with http.server.ThreadingHTTPServer(("127.0.0.1", args.port), handler) as server:
        print("update stand-in on 127.0.0.1:%d, serving %s" % (args.port, args.dir), flush=True)
        server.serve_forever()
