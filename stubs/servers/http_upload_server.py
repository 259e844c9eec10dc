#!/usr/bin/python3
# Stand-in web server for BradaTo's http:// export targets, which are sent with
# My.Computer.Network.UploadFile (a multipart/form-data POST); no Debian package stores such an
# upload, so this small replacement over python3's http.server does. A POST (or PUT) to /a/b/name
# stores the uploaded file as <dir>/a/b/name (a path ending in / takes the file name sent with the
# upload); GET serves the folder. Listens on 127.0.0.1.
#   /usr/bin/python3 stubs/servers/http_upload_server.py --port 8088 --dir /tmp/bradato_http
import argparse, email.parser, email.policy, functools, os, posixpath, urllib.parse
from http.server import SimpleHTTPRequestHandler, ThreadingHTTPServer

class Upload(SimpleHTTPRequestHandler):
    protocol_version = "HTTP/1.1"  # answers "Expect: 100-continue"

    def body(self):
        if "chunked" in self.headers.get("Transfer-Encoding", "").lower():
            data = b""
            while True:
                size = int(self.rfile.readline().split(b";")[0], 16)
                chunk = self.rfile.read(size)
                self.rfile.readline()
                if size == 0:
                    return data
                data += chunk
        return self.rfile.read(int(self.headers.get("Content-Length", 0)))

    def do_POST(self):
        data, sent_name = self.body(), ""
        ctype = self.headers.get("Content-Type", "")
        if ctype.lower().startswith("multipart/"):
            msg = email.parser.BytesParser(policy=email.policy.HTTP).parsebytes(
                b"Content-Type: " + ctype.encode() + b"\r\n\r\n" + data)
            for part in msg.iter_parts():
                if part.get_filename() is not None or part.get_param("name", header="content-disposition") == "file":
                    data, sent_name = part.get_payload(decode=True) or b"", part.get_filename() or ""
                    break
        rel = posixpath.normpath(urllib.parse.unquote(urllib.parse.urlsplit(self.path).path)).lstrip("/")
        if rel in ("", ".") or self.path.split("?")[0].endswith("/"):
            rel = posixpath.join(rel if rel != "." else "", posixpath.basename(sent_name.replace("\\", "/")) or "upload.bin")
        if rel.startswith(".."):
            self.send_error(403)
            return
        target = os.path.join(self.directory, rel)
        os.makedirs(os.path.dirname(target), exist_ok=True)
        with open(target + ".part", "wb") as f:
            f.write(data)
        os.replace(target + ".part", target)
        reply = b"OK\n"
        self.send_response(200)
        self.send_header("Content-Type", "text/plain")
        self.send_header("Content-Length", str(len(reply)))
        self.end_headers()
        self.wfile.write(reply)

    do_PUT = do_POST

def main():
    p = argparse.ArgumentParser(description="HTTP upload stand-in")
    p.add_argument("--host", default="127.0.0.1")
    p.add_argument("--port", type=int, default=8088)
    p.add_argument("--dir", default="/tmp/bradato_http")
    a = p.parse_args()
    os.makedirs(a.dir, exist_ok=True)
    srv = ThreadingHTTPServer((a.host, a.port), functools.partial(Upload, directory=a.dir))
    print("HTTP upload on %s:%d storing in %s" % (a.host, a.port, a.dir), flush=True)
    try:
        srv.serve_forever()
    except KeyboardInterrupt:
        pass

if __name__ == "__main__":
    main()
