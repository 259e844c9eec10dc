#!/usr/bin/python3
# Stand-in SMTP server for BradaTo's mail delivery (clsSendMail, the Options test mail), built on
# Debian's python3-aiosmtpd. Listens on 127.0.0.1 and keeps every message it receives as one file,
# <dir>/msg_<time>_<n>.eml: the envelope (X-Envelope-From, one X-Envelope-To per recipient, which
# is the only place Bcc recipients appear) followed by the message as received.
# --reject makes it refuse every recipient (550), as a server refusing the mail would.
#   /usr/bin/python3 stubs/servers/smtp_server.py --port 2525 --dir /tmp/bradato_mail [--reject]
import argparse, itertools, os, signal, threading, time
from aiosmtpd.controller import Controller

class Keep:
    def __init__(self, folder, reject):
        self.folder, self.reject, self.count = folder, reject, itertools.count(1)

    async def handle_RCPT(self, server, session, envelope, address, rcpt_options):
        if self.reject:
            return "550 5.7.1 Recipient refused"
        envelope.rcpt_tos.append(address)
        return "250 OK"

    async def handle_DATA(self, server, session, envelope):
        head = "X-Envelope-From: %s\r\n" % envelope.mail_from
        head += "".join("X-Envelope-To: %s\r\n" % r for r in envelope.rcpt_tos)
        name = "msg_%s_%d" % (time.strftime("%Y%m%d_%H%M%S"), next(self.count))
        tmp = os.path.join(self.folder, name + ".tmp")
        with open(tmp, "wb") as f:
            f.write(head.encode() + envelope.original_content)
        os.replace(tmp, os.path.join(self.folder, name + ".eml"))
        return "250 Message accepted"

def main():
    p = argparse.ArgumentParser(description="SMTP stand-in that keeps what it receives")
    p.add_argument("--host", default="127.0.0.1")
    p.add_argument("--port", type=int, default=2525)
    p.add_argument("--dir", default="/tmp/bradato_mail")
    p.add_argument("--reject", action="store_true")
    a = p.parse_args()
    os.makedirs(a.dir, exist_ok=True)
    c = Controller(Keep(a.dir, a.reject), hostname=a.host, port=a.port)
    c.start()
    print("SMTP on %s:%d keeping mail in %s" % (a.host, a.port, a.dir), flush=True)
    stop = threading.Event()
    for s in (signal.SIGTERM, signal.SIGINT):
        signal.signal(s, lambda *_: stop.set())
    stop.wait()
    c.stop()

if __name__ == "__main__":
    main()
