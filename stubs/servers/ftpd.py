# Stand-in for the centre's FTP server (program updates): pyftpdlib on 127.0.0.1, passive mode,
# read-only, every "user:password" line of the users file logs in to the same folder.
# usage: /usr/bin/python3 ftpd.py PORT USERS_FILE FOLDER PASV_FIRST-PASV_LAST
import sys
from pyftpdlib.authorizers import DummyAuthorizer
from pyftpdlib.handlers import FTPHandler
from pyftpdlib.servers import FTPServer
port, users_file, root, pasv = int(sys.argv[1]), sys.argv[2], sys.argv[3], sys.argv[4].split("-")
auth = DummyAuthorizer()
for line in open(users_file, encoding="utf-8"):
    line = line.strip()
    if line and not line.startswith("#"):
        user, password = line.split(":", 1)
        auth.add_user(user, password, root, perm="elr")
FTPHandler.authorizer = auth
FTPHandler.passive_ports = range(int(pasv[0]), int(pasv[1]) + 1)
FTPServer(("127.0.0.1", port), FTPHandler).serve_forever()
