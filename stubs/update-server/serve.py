#!/usr/bin/env python3
"""Stand-in for the UHYDRO update server: zips the sample files of uhydro/ and pd/ beside this
script, writes current.txt naming both zips, and serves them on 127.0.0.1 (port from the first
argument, default 8731) until it is ended."""
import functools, http.server, os, sys, tempfile, zipfile

VERSION, DATE = '3.2.0.0', '01.12.2026'
here = os.path.dirname(os.path.abspath(__file__))
port = int(sys.argv[1]) if len(sys.argv) > 1 else 8731
url = f'http://127.0.0.1:{port}/'
www = tempfile.mkdtemp()
for name in ('uhydro', 'pd'):
    with zipfile.ZipFile(os.path.join(www, name + '.zip'), 'w') as z:
        for f in os.listdir(os.path.join(here, name)):
            z.write(os.path.join(here, name, f), f)
with open(os.path.join(www, 'current.txt'), 'w', newline='') as f:
    f.write(f'UHYDRO;{DATE};{url}uhydro.zip;{VERSION};\r\nPD;{DATE};{url}pd.zip;\r\n')
handler = functools.partial(http.server.SimpleHTTPRequestHandler, directory=www)
http.server.ThreadingHTTPServer(('127.0.0.1', port), handler).serve_forever()
