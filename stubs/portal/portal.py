#!/usr/bin/env python3
"""Stand-in for the parts portal that Library Loader talks to over HTTPS (the real one can't be
reached here). It serves, for every host name the program uses:

  /q/LLversionInfo.php?version=   newest program version (Basic credentials required)
  /r/u2.php   (POST)              register, or update the profile of, an account
  /q/u2.php   (POST)              log in: the account's details, one a line
  /placesList.php?fetch=States|Towns&locatedIn=CC[&state=SC]&format=CSV   from places.csv
  /ga/model.php?st=&lt=&partID=   a part's model zip built from parts/<partID>/ (Basic = the
                                  user's e-mail and password)
  /r/a.php?p=&a=&uid=&st=&lt=     records a model export

Accounts and exports are kept in the data folder (--data). Usage:
  portal.py --data DIR --cert server.pem [--port 443]
"""
import argparse, base64, csv, io, json, os, ssl, threading, zipfile
from http.server import ThreadingHTTPServer, BaseHTTPRequestHandler
from urllib.parse import urlsplit, parse_qs

HERE = os.path.dirname(os.path.abspath(__file__))
NEWEST_VERSION = "6.20"
JOB_ROLES = 16
lock = threading.Lock()


class Store:
    def __init__(self, folder):
        self.path = os.path.join(folder, "accounts.json")
        self.exports = os.path.join(folder, "exports.log")
        os.makedirs(folder, exist_ok=True)

    def load(self):
        if not os.path.exists(self.path):
            return {}
        with open(self.path) as f:
            return json.load(f)

    def save(self, accounts):
        with open(self.path, "w") as f:
            json.dump(accounts, f, indent=1)


def field(form, name):
    return form.get(name, [""])[0]


def register(store, form):
    """Answers "Success: <userID> <u|v> <alias>", or an "Error: ..." line."""
    email, password, alias = field(form, "e").lower(), field(form, "p"), field(form, "a")
    if not email or not password or not alias:
        return "Error: Email address, password and public alias are required."
    with lock:
        accounts = store.load()
        account = accounts.get(email)
        if account and account["password"] != password:
            return "Error: This email address is already registered with another password."
        taken = {a["alias"].lower() for e, a in accounts.items() if e != email}
        if alias.lower() in taken:
            n = 2
            while f"{alias}{n}".lower() in taken:
                n += 1
            return f"Success: {account['id'] if account else 0} u {alias}{n}"
        if not account:
            account = {"id": str(1000 + len(accounts) + 1), "validation": "u", "password": password}
            accounts[email] = account
        account.update(alias=alias, title=field(form, "t"), first=field(form, "f"), last=field(form, "l"),
                       company=field(form, "co"), job=field(form, "j"), country=field(form, "c"),
                       state=field(form, "s"), town=field(form, "to"), prefix=host_prefix(form.get("_host")),
                       st=field(form, "st"), lt=field(form, "lt"))
        store.save(accounts)
        return f"Success: {account['id']} {account['validation']} {alias}"


def job_role_number(name):
    from_designer = ["Electronics Design Engineer", "Mechanical Engineer", "Consultant/Freelancer",
                     "PCB Layout Engineer", "Electrical Designer", "Automation and Control Engineer",
                     "Engineering Management", "Field Applications Engineer", "Service/Production Engineer",
                     "Maintenance Engineer", "Educator", "Student", "Sales/Marketing",
                     "Personal use/Not Applicable"]
    return str(from_designer.index(name) + 1) if name in from_designer else ""


def login(store, form):
    email, password = field(form, "e").lower(), field(form, "p")
    account = store.load().get(email)
    if not account or account["password"] != password:
        return "Error: Email address or password is not correct."
    lines = [f"Success: {account['id']} {account['validation']} {account['alias']}",
             "First Name: " + account["first"], "Last Name: " + account["last"],
             "Title: " + account["title"], "JobRoleID: " + job_role_number(account["job"]),
             "WebPrefix: " + account["prefix"], "Country ISO: " + account["country"],
             "Company: " + account["company"]]
    return "\r\n".join(lines)


def places(query):
    """Lines " CODE,"Name"" for the states of a country or the towns of a state."""
    country, state = query.get("locatedIn", [""])[0], query.get("state", [""])[0]
    fetch = query.get("fetch", [""])[0]
    if not country or (fetch == "Towns" and not state):
        return ""
    out = {}
    with open(os.path.join(HERE, "places.csv"), newline="", encoding="utf-8") as f:
        for row in csv.DictReader(f):
            if row["country"] != country:
                continue
            if fetch == "States":
                out[row["state_code"]] = row["state"]
            elif fetch == "Towns" and row["state_code"] == state:
                out[row["town_code"]] = row["town"]
    return "".join(f' {code},"{name}"\n' for code, name in out.items())


def model_zip(part_id):
    """The zip of parts/<partID>/ (entries <part>/<tool>/<file>), or an error line."""
    folder = os.path.join(HERE, "parts", os.path.basename(part_id or "-"))
    if not part_id or not os.path.isdir(folder):
        return None, "Error: This part ID is not released"
    if os.path.exists(os.path.join(folder, "incomplete")):
        return None, "Error: Data entry for this part ID is not yet complete."
    buffer = io.BytesIO()
    with zipfile.ZipFile(buffer, "w", zipfile.ZIP_DEFLATED) as archive:
        for root, _, files in os.walk(folder):
            for name in sorted(files):
                full = os.path.join(root, name)
                archive.write(full, os.path.relpath(full, folder).replace(os.sep, "/"))
    return buffer.getvalue(), None


def host_prefix(host):
    """The web prefix: the sub-domain in front of the portal's own name ("" for none)."""
    parts = (host or "").split(":")[0].split(".")
    return parts[0] if len(parts) > 2 else ""


class Handler(BaseHTTPRequestHandler):
    store = None

    def basic(self):
        header = self.headers.get("Authorization", "")
        if not header.startswith("Basic "):
            return None
        user, _, password = base64.b64decode(header[6:]).decode("utf-8", "replace").partition(":")
        return user, password

    def challenge(self):
        self.send_response(401)
        self.send_header("WWW-Authenticate", 'Basic realm="parts portal"')
        self.send_header("Content-Length", "0")
        self.end_headers()

    def answer(self, body, content_type="text/plain; charset=utf-8"):
        data = body if isinstance(body, bytes) else body.encode("utf-8")
        self.send_response(200)
        self.send_header("Content-Type", content_type)
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def do_GET(self):
        url = urlsplit(self.path)
        query = parse_qs(url.query)
        if url.path == "/q/LLversionInfo.php":
            return self.answer(NEWEST_VERSION) if self.basic() else self.challenge()
        if url.path == "/placesList.php":
            return self.answer(places(query))
        if url.path == "/ga/model.php":
            credentials = self.basic()
            account = self.store.load().get((credentials or ("", ""))[0].lower())
            if not account or account["password"] != credentials[1]:
                return self.challenge()
            data, error = model_zip(query.get("partID", [""])[0])
            return self.answer(data, "application/zip") if data else self.answer(error)
        if url.path == "/r/a.php":
            with lock, open(self.store.exports, "a") as f:
                f.write(json.dumps({k: v[0] for k, v in query.items()} | {"host": self.headers.get("Host")}) + "\n")
            return self.answer("OK")
        self.send_error(404)

    def do_POST(self):
        length = int(self.headers.get("Content-Length") or 0)
        form = parse_qs(self.rfile.read(length).decode("utf-8"), keep_blank_values=True)
        form["_host"] = self.headers.get("Host")
        path = urlsplit(self.path).path
        if path == "/r/u2.php":
            return self.answer(register(self.store, form))
        if path == "/q/u2.php":
            return self.answer(login(self.store, form))
        self.send_error(404)


def main():
    parser = argparse.ArgumentParser()
    parser.add_argument("--data", required=True)
    parser.add_argument("--cert", required=True)
    parser.add_argument("--port", type=int, default=443)
    args = parser.parse_args()
    Handler.store = Store(args.data)
    server = ThreadingHTTPServer(("127.0.0.1", args.port), Handler)
    context = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
    context.load_cert_chain(args.cert)
    server.socket = context.wrap_socket(server.socket, server_side=True)
    server.serve_forever()


if __name__ == "__main__":
    main()
