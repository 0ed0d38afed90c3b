#!/usr/bin/python3
"""Stand-in for the validation server: an FTP server on 127.0.0.1 port 21 (pyftpdlib) that answers
every uploaded file with the answer files the client waits for, computed by a plain rule.

Usage: servidor_validacion.py USER PASSWORD FOLDER

It takes plain FTP and explicit FTPS (AUTH TLS) alike, with a self-signed certificate for localhost that
it writes to FOLDER.crt (its key to FOLDER.key) at its first start, and prints whether each login came over TLS.

USER/PASSWORD/FOLDER is the sending account. The account the client uses to look up files sent
before (usuario_consulta) is served read-only on a folder of its own, where every received `m` file is
filed as /Dia<yy><julian day>/Aduana64/<name>.

Rule: a line is a record of fields separated by `|`; the first field is its type. Its pedimento is its
first field of exactly 7 digits, its patente the first of 4 digits, its aduana the first of 2 or 3
digits after the type (two digits written). A record is rejected at its first empty field (numbered
counting the type as 1), and accepted otherwise.
"""
import datetime
import hashlib
import os
import re
import subprocess
import sys
import tempfile

from pyftpdlib.authorizers import DummyAuthorizer
from pyftpdlib.handlers import TLS_FTPHandler
from pyftpdlib.servers import FTPServer

CONSULTA_USER, CONSULTA_PASSWORD = "usuario_consulta", "<PASSWORD>"


def first(fields, pattern):
    return next((f for f in fields if re.fullmatch(pattern, f)), "")


def records(text):
    """(line number, fields, type, pedimento, patente, aduana, rejected field number or 0) per record."""
    for number, line in enumerate(text.splitlines(), 1):
        if not line.strip():
            continue
        fields = line.split("|")
        empty = next((i for i, f in enumerate(fields, 1) if f == ""), 0)
        yield (number, fields, fields[0], first(fields, r"\d{7}").zfill(7), first(fields, r"\d{4}").zfill(4),
               first(fields[1:], r"\d{2,3}")[:2].zfill(2), empty)


def errores(recs):
    """The .err answer: E per rejected record, F with a signature per pedimento with none rejected."""
    out, rejected, by_pedimento = [], set(), {}
    for number, fields, tipo, ped, _, _, empty in recs:
        by_pedimento.setdefault(ped, []).append("|".join(fields))
        if empty:
            rejected.add(ped)
            out.append("E%s%s%04d1%02d01" % (ped, tipo[:3].zfill(3), number, empty))
    for ped, lines in by_pedimento.items():
        if ped not in rejected:
            firma = hashlib.sha1("\n".join(lines).encode()).hexdigest()[:8].upper()
            out.append("F%s%s" % (ped, firma))
    return out


def pago(recs, ok, bad):
    """The payment answer of `e` (ok "30", bad "40") and of `n` (ok "80", bad "90") files."""
    out = []
    for _, _, _, ped, pat, adu, empty in recs:
        if not empty:
            out.append(ok + adu + pat + ped)
        elif bad == "40":
            out.append("40%s%s%s%03d" % (adu, pat, ped, empty))
        else:
            out.append("90%d%s%s000%s0000%03d" % (datetime.date.today().year % 10, pat, ped, adu, empty))
    return out


def prevalidacion(name, recs):
    lines = ["Linea %d: campo %d vacio" % (r[0], r[6]) for r in recs if r[6]]
    return lines or ["Archivo %s: todos los registros pasaron la prevalidacion" % name]


def boleta(recs):
    result = {}
    for _, _, _, ped, _, _, empty in recs:
        result[ped] = result.get(ped, True) and not empty
    return ["%s %s" % (ped, "ACEPTADO" if ok else "RECHAZADO") for ped, ok in result.items()]


def answers(name, text):
    """{answer file name: lines} for an uploaded file, named as the client computes them."""
    recs = list(records(text))
    low = name.lower()
    if low.startswith("m"):
        return {"k" + name[1:]: ["Archivo %s recibido: %d registros" % (name, len(recs))],
                name[:9] + "err": errores(recs)}
    # the payment answer's letter takes the case of the uploaded name's first letter
    pago_letra = str.upper if name[0].isupper() else str.lower
    if low[:2] in ("ea", "eb"):
        return {"r" + name[-12:]: boleta(recs)}
    if low.startswith("e"):
        return {"k" + name: prevalidacion(name, recs), pago_letra("a") + name[-11:]: pago(recs, "30", "40")}
    if low.startswith("n"):
        return {"k" + name: prevalidacion(name, recs), pago_letra("j") + name[-11:]: pago(recs, "80", "90")}
    if low.startswith("d"):
        return {name[:11] + "p": ["Archivo %s recibido: %d registros" % (name, len(recs))],
                name[:9] + "err": errores(recs)}
    if low.startswith("x"):
        return {name[:9] + "err": errores(recs)}
    return {}


class Handler(TLS_FTPHandler):
    consulta = None

    def on_login(self, username):
        print("login %s over %s" % (username, "TLS" if self._ssl_established else "plain"), flush=True)

    def on_file_received(self, file):
        if self.username == CONSULTA_USER:
            return
        folder, name = os.path.split(file)
        with open(file, encoding="latin-1") as f:
            text = f.read()
        if name.lower().startswith("m"):
            today = datetime.date.today()
            filed = os.path.join(self.consulta, "Dia%s%03d" % (today.strftime("%y"), today.timetuple().tm_yday), "Aduana64")
            os.makedirs(filed, exist_ok=True)
            with open(os.path.join(filed, name), "w", encoding="latin-1") as f:
                f.write(text)
        for answer, lines in answers(name, text).items():
            with open(os.path.join(folder, answer), "w", encoding="latin-1") as f:
                f.write("".join(line + "\r\n" for line in lines))


def main():
    user, password, folder = sys.argv[1:4]
    os.makedirs(folder, exist_ok=True)
    if not os.path.exists(folder + ".crt"):
        subprocess.run(["openssl", "req", "-x509", "-newkey", "rsa:2048", "-nodes", "-days", "3650", "-subj", "/CN=localhost",
                        "-addext", "subjectAltName=DNS:localhost", "-keyout", folder + ".key", "-out", folder + ".crt"],
                       check=True, capture_output=True)
    Handler.certfile, Handler.keyfile = folder + ".crt", folder + ".key"
    Handler.consulta = tempfile.mkdtemp(prefix="consulta_")
    authorizer = DummyAuthorizer()
    authorizer.add_user(user, password, folder, perm="elradfmwMT")
    authorizer.add_user(CONSULTA_USER, CONSULTA_PASSWORD, Handler.consulta, perm="elr")
    Handler.authorizer = authorizer
    FTPServer(("127.0.0.1", 21), Handler).serve_forever()


if __name__ == "__main__":
    main()
