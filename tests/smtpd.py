"""Test SMTP server (Debian's python3-aiosmtpd) on 127.0.0.1.

usage: smtpd.py PORT OUTDIR USER PASSWORD [starttls|smtps CERT KEY]
Accepts AUTH PLAIN/LOGIN for USER/PASSWORD without TLS (in starttls mode only after STARTTLS), and
saves each message to OUTDIR as N.txt: "RCPT: a,b", "TO: ...", "SUBJECT: ..." decoded, an empty
line, then the decoded body.
"""
import email, email.policy, os, ssl, sys, time
from aiosmtpd.controller import Controller
from aiosmtpd.smtp import AuthResult, LoginPassword

port, outdir, user, password = int(sys.argv[1]), sys.argv[2], sys.argv[3], sys.argv[4]
mode = sys.argv[5] if len(sys.argv) > 5 else ""
context = None
if mode:
    context = ssl.create_default_context(ssl.Purpose.CLIENT_AUTH)
    context.load_cert_chain(sys.argv[6], sys.argv[7])


class Saver:
    async def handle_DATA(self, server, session, envelope):
        msg = email.message_from_bytes(envelope.original_content, policy=email.policy.default)
        name = os.path.join(outdir, "%d.txt" % time.time_ns())
        with open(name + ".tmp", "w", encoding="utf-8") as f:
            f.write("RCPT: %s\nTO: %s\nSUBJECT: %s\n\n%s" % (",".join(envelope.rcpt_tos), msg["To"],
                                                        msg["Subject"], msg.get_content()))
        os.rename(name + ".tmp", name)
        return "250 OK"


def authenticator(server, session, envelope, mechanism, auth_data):
    ok = (isinstance(auth_data, LoginPassword) and auth_data.login.decode() == user
          and auth_data.password.decode() == password)
    return AuthResult(success=ok, handled=False)


controller = Controller(Saver(), hostname="127.0.0.1", port=port, authenticator=authenticator,
                        auth_require_tls=(mode == "starttls"), decode_data=False,
                        tls_context=context if mode == "starttls" else None,
                        require_starttls=False,
                        ssl_context=context if mode == "smtps" else None,
                        server_hostname="localhost")
controller.start()
print("ready", flush=True)
sys.stdin.read()
controller.stop()
