#!/usr/bin/env python3
"""Stand-in for a mail server (SMTP).

Listens on 127.0.0.1 (port 25 by default), speaks enough SMTP for System.Net.Mail.SmtpClient
(HELO/EHLO, MAIL, RCPT, DATA, RSET, NOOP, QUIT; no TLS, no login) and stores each message it
receives as a file <dir>/<time>-<n>.eml: the envelope as X-Envelope-From/X-Envelope-To lines,
then the message as it came.

    python3 stubs/MailServer/mailserver.py [--port 25] [--dir stubs/MailServer/mail]
"""
import argparse
import itertools
import os
import socketserver
import time

counter = itertools.count(1)


class Session(socketserver.StreamRequestHandler):
    def reply(self, line):
        self.wfile.write((line + "\r\n").encode("ascii"))

    def store(self, sender, recipients, message):
        name = "%s-%d.eml" % (time.strftime("%Y%m%d-%H%M%S"), next(counter))
        head = "X-Envelope-From: %s\r\n" % sender
        head += "".join("X-Envelope-To: %s\r\n" % r for r in recipients)
        path = os.path.join(self.server.maildir, name)
        with open(path + ".part", "wb") as f:
            f.write(head.encode("ascii", "replace") + message)
        os.replace(path + ".part", path)

    def handle(self):
        self.reply("220 localhost SMTP mail stand-in")
        sender, recipients = "", []
        for raw in self.rfile:
            line = raw.decode("latin-1").rstrip("\r\n")
            verb = line[:4].upper()
            if verb in ("HELO", "EHLO"):
                self.reply("250 localhost")
            elif verb == "MAIL":
                sender, recipients = line.partition(":")[2].strip(), []
                self.reply("250 OK")
            elif verb == "RCPT":
                recipients.append(line.partition(":")[2].strip())
                self.reply("250 OK")
            elif verb == "DATA" and recipients:
                self.reply("354 End data with <CR><LF>.<CR><LF>")
                lines = []
                for data in self.rfile:
                    if data.rstrip(b"\r\n") == b".":
                        break
                    lines.append(data[1:] if data.startswith(b".") else data)
                self.store(sender, recipients, b"".join(lines))
                sender, recipients = "", []
                self.reply("250 OK message stored")
            elif verb == "DATA":
                self.reply("503 RCPT first")
            elif verb == "RSET":
                sender, recipients = "", []
                self.reply("250 OK")
            elif verb == "NOOP":
                self.reply("250 OK")
            elif verb == "QUIT":
                self.reply("221 Bye")
                return
            else:
                self.reply("502 Command not implemented")


class Server(socketserver.ThreadingTCPServer):
    allow_reuse_address = True
    daemon_threads = True


if __name__ == "__main__":
    here = os.path.dirname(os.path.abspath(__file__))
    parser = argparse.ArgumentParser(description="SMTP stand-in that stores each message as a file")
    parser.add_argument("--port", type=int, default=25)
    parser.add_argument("--dir", default=os.path.join(here, "mail"))
    args = parser.parse_args()
    os.makedirs(args.dir, exist_ok=True)
    with Server(("127.0.0.1", args.port), Session) as server:
        server.maildir = args.dir
        print("mail stand-in on 127.0.0.1:%d, storing in %s" % (args.port, args.dir), flush=True)
        server.serve_forever()
