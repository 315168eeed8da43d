#!/usr/bin/env python3
"""Stand-in whois server, for trying the Whois tab on this machine, where no real one is reached.

It listens on 127.0.0.1 port 43 (the whois port, so it needs root), reads one query line per
connection, answers with the record for that name from whois.txt beside this file, or with
'No match for "NAME".' where there is none, and closes the connection. In whois.txt, records
are separated by blank lines and each begins with "Domain Name: NAME".
"""
import os
import socketserver

RECORDS_FILE = os.path.join(os.path.dirname(os.path.abspath(__file__)), "whois.txt")


def load_records(path):
    records = {}
    with open(path) as f:
        for block in f.read().split("\n\n"):
            block = block.strip()
            if block:
                name = block.splitlines()[0].split(":", 1)[1].strip()
                records[name.lower()] = block
    return records


class WhoisHandler(socketserver.StreamRequestHandler):
    def handle(self):
        query = self.rfile.readline().decode("ascii", "replace").strip()
        reply = self.server.records.get(query.lower(), 'No match for "%s".' % query)
        self.wfile.write((reply.replace("\n", "\r\n") + "\r\n").encode("ascii", "replace"))


class WhoisServer(socketserver.ThreadingTCPServer):
    allow_reuse_address = True
    daemon_threads = True


if __name__ == "__main__":
    server = WhoisServer(("127.0.0.1", 43), WhoisHandler)
    server.records = load_records(RECORDS_FILE)
    server.serve_forever()
