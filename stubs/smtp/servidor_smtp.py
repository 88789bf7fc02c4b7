# Local SMTP server for trying clsEmail.EnviarCorreo here, in place of the mail host the program
# names (not reachable). It is Debian's aiosmtpd (python3-aiosmtpd) set up the way that client
# needs, which its command line cannot do: STARTTLS that also accepts TLS 1.0 (Mono's SmtpClient
# asks for nothing newer), and AUTH PLAIN/LOGIN (SmtpClient logs in whenever AUTH is offered).
# Each message is stored whole in a maildir (new/).
# Run: /usr/bin/python3 servidor_smtp.py CERT KEY MAILDIR [PORT [USER PASSWORD]]
import asyncio, ssl, sys, warnings
from functools import partial
from aiosmtpd.handlers import Mailbox
from aiosmtpd.smtp import SMTP, AuthResult

cert, key, maildir = sys.argv[1:4]
port = int(sys.argv[4]) if len(sys.argv) > 4 else 2525
usuario = sys.argv[5:7]  # when given, the only login accepted; otherwise any login is
warnings.simplefilter("ignore", DeprecationWarning)  # TLS 1.0, login_data

tls = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
tls.minimum_version = ssl.TLSVersion.TLSv1
tls.set_ciphers("DEFAULT@SECLEVEL=0")
tls.load_cert_chain(cert, key)


def autenticar(server, session, envelope, mechanism, auth_data):
    ok = not usuario or [auth_data.login.decode(), auth_data.password.decode()] == usuario
    return AuthResult(success=ok, handled=False)  # handled=False: the server answers 535 itself


loop = asyncio.new_event_loop()
loop.run_until_complete(loop.create_server(
    partial(SMTP, Mailbox(maildir), hostname="localhost", tls_context=tls, require_starttls=True,
            authenticator=autenticar, auth_required=True),
    host="localhost", port=port))
print(f"SMTP on localhost:{port}, STARTTLS, maildir {maildir}", flush=True)
loop.run_forever()
