#!/usr/bin/env python3
"""Stand-in for the JackPot game server, which can't be had here.

It answers for api-view.example, api-portal.example and www.games-hub.example on one loopback port. The clients
reach it through the http_proxy setting: each https request opens a tunnel (CONNECT), in which the stand-in ends
the TLS itself; a plain-http request is refused. Its certificate, made with openssl on the first start, is
tls/cert.pem beside this file: Mono's clients trust it once it is in Mono's user trust folder (see the README).
Retailers and games come from data.json beside this file. Balances, logins, tickets, claims and cancellations live
in memory until the server stops. Every answer is computed from the request and that state.

A draw falls on each whole multiple of --interval seconds of the Unix clock, and a draw time's id is that Unix
time. Draws are made for the draw times that passed since the server started, and for --history draw times before
that. Each result is a number 00..99 with a multiplier, from a generator seeded with the draw time.

    python3 stubs/gameserver/server.py [--port 8765] [--interval 360] [--history 0]
"""
import argparse
import json
import os
import random
import ssl
import subprocess
import threading
import time
from datetime import date, datetime
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import parse_qs, urlsplit

PRICE = 2          # points for one unit on one number
PRIZE = 180        # points for one unit on the drawn number, times the multiplier
COMMISSION = 0.05  # the retailer's share of the net sale
WRONG_LOGIN = '{"error":"Worng Username\\/Passowrd!"}'


def amount(value):
    return "%d" % value if value == int(value) else "%.2f" % value


def clock(ts):
    return datetime.fromtimestamp(ts).strftime("%H:%M:%S")


def day(ts):
    return datetime.fromtimestamp(ts).strftime("%Y-%m-%d")


class Game:
    def __init__(self, data, interval, history):
        self.retailers = data["retailers"]
        for r in self.retailers:
            r["balance"] = float(r["balance"])
        self.games = data["games"]
        self.interval = interval
        self.started = time.time() - history * interval
        self.logged_in = set()
        self.lifetime_tokens = {}
        self.tickets = []
        self.orders = 0
        self.manual_result_added = "0"
        self.rng = random.Random()
        self.lock = threading.Lock()

    # ----- state

    def retailer(self, key):
        return next((r for r in self.retailers if key in (r["ret_id"], r["member_id"])), None)

    def next_draw(self):
        return (int(time.time()) // self.interval + 1) * self.interval

    def draws(self, on_day):
        """(draw time, number, multiplier) of each draw made on that day, newest first."""
        first = (int(self.started) // self.interval + 1) * self.interval
        made = range(first, int(time.time()) + 1, self.interval)
        return [self.result(ts) for ts in reversed(made) if day(ts) == on_day]

    def result(self, ts):
        if ts <= self.started or ts > time.time() or ts % self.interval:
            return None
        draw = random.Random(ts)
        return ts, "%02d" % draw.randrange(100), draw.choice((1, 1, 1, 2, 3))

    def ticket(self, key):
        return next((t for t in self.tickets if key in (t["barcode"], t["ordid"])), None)

    def win(self, t):
        drawn = None if t["cancelled"] else self.result(t["slot"])
        if drawn is None:
            return None
        return sum(qty for number, qty in t["numbers"] if number == drawn[1]) * PRIZE * drawn[2]

    def row(self, t):
        win = self.win(t)
        return {"transaction_no": t["barcode"], "timeslot": clock(t["slot"]), "price": amount(t["price"]),
                "result_status": "2" if t["cancelled"] else "0" if win is None else "1",
                "is_win": "1" if win else "0", "is_claimed": "1" if t["claimed"] else "0"}

    def book(self, ret_id, numbers, slots):
        """Books the numbers [(title, quantity)] for each draw time; returns (error, order id, [(slot, barcode)])."""
        r = self.retailer(ret_id)
        if r is None:
            return "Invalid user.", None, None
        try:
            numbers = [("%02d" % int(title), int(qty)) for title, qty in numbers if str(qty).strip() not in ("", "0")]
            slots = [int(s) for s in slots]
        except ValueError:
            return "Invalid data.", None, None
        if not numbers or not slots or any(not 0 <= int(n) <= 99 or q < 0 for n, q in numbers):
            return "Invalid data.", None, None
        if any(s % self.interval or s <= time.time() for s in slots):
            return "Draw time is over.", None, None
        price = sum(q for _, q in numbers) * PRICE
        if r["balance"] < price * len(slots):
            return "Insufficient Balance.", None, None
        r["balance"] -= price * len(slots)
        self.orders += 1
        ordid = "%d%04d" % (int(r["ret_id"]), self.orders)
        booked = []
        for slot in slots:
            barcode = "%d" % self.rng.randrange(10 ** 11, 10 ** 12)
            self.tickets.append({"barcode": barcode, "ordid": ordid, "ret_id": r["ret_id"], "slot": slot,
                                 "numbers": numbers, "price": price, "cancelled": False, "claimed": False})
            booked.append((slot, barcode))
        return None, ordid, booked

    def listing(self, q, keep):
        r = self.retailer(q.get("usersss", ""))
        rows = [self.row(t) for t in self.tickets
                if r and t["ret_id"] == r["ret_id"] and day(t["slot"]) == q.get("todatee") and keep(t)]
        if not rows:
            return [{"status": 0, "message": "No Data", "data": []}]
        return [{"status": 1, "message": "success", "data": rows}]

    def report(self, q):
        r = self.retailer(q.get("retid", ""))
        try:
            start, end = date.fromisoformat(q.get("start_date", "")), date.fromisoformat(q.get("end_date", ""))
        except ValueError:
            return [{"status": 0, "message": "Invalid date"}]
        mine = [t for t in self.tickets if r and t["ret_id"] == r["ret_id"]
                and start <= date.fromisoformat(day(t["slot"])) <= end]
        gross = sum(t["price"] for t in mine)
        cancelled = sum(t["price"] for t in mine if t["cancelled"])
        payout = sum(self.win(t) for t in mine if t["claimed"])
        commission = round((gross - cancelled) * COMMISSION, 2)
        return [{"status": 1, "message": "success", "grosssale": amount(gross), "cancelledsale": amount(cancelled),
                 "netsale": amount(gross - cancelled), "payout": amount(payout),
                 "retailer_discount": amount(commission),
                 "nettopay": amount(round(gross - cancelled - payout - commission, 2))}]

    def results(self, draws):
        return [{"gamesession": clock(ts), "status": 1, "message": "success",
                 "data": [{"1": number, "multiple": str(multiple)}]} for ts, number, multiple in draws]

    def user_details(self, r, device):
        return {"UserDetails": [{"UserName": r["member_id"], "Balance": amount(r["balance"]),
                                 "timestamp": int(time.time()), "retailerName": r["name"],
                                 "lifetime_token": next(k for k, v in self.lifetime_tokens.items() if v == r["ret_id"]),
                                 "deviceID": device}]}

    # ----- endpoints: each takes the query or form fields and the raw body, and returns the answer

    def api_login(self, q, body):
        if not q.get("member_id") or not q.get("password"):
            return {"status": 0, "message": "Input fields cannot be empty"}
        r = self.retailer(q["member_id"])
        if r is None or r["member_id"] != q["member_id"] or r["password"] != q["password"]:
            return {"status": 0, "message": "Invalid Credentials.!!"}
        self.logged_in.add(r["ret_id"])
        return {"status": 1, "message": "Login Successful", "id": r["ret_id"], "bal": amount(r["balance"]),
                "ret_email": r["email"]}

    def api_logout(self, q, body):
        if q.get("terminalsessid") not in self.logged_in:
            return {"status": "0", "message": "User not logged in"}
        self.logged_in.discard(q["terminalsessid"])
        return {"status": "sucess", "message": "User Logged Out"}

    def api_server_time(self, q, body):
        now = datetime.now()
        return {"status": 1, "unix_time": int(now.timestamp()), "current_date_time": now.strftime("%Y-%m-%d %H:%M:%S"),
                "current_date": now.strftime("%Y-%m-%d"), "current_time": now.strftime("%H:%M:%S")}

    def api_getGameOptions(self, q, body):
        today = self.draws(date.today().isoformat())
        return {"status": 1, "message": "success", "ticket_number": today[0][1] if today else "", "manual_set": "0",
                "prize_value": str(PRIZE), "next_draw_time_ut": self.next_draw(),
                "manual_result_added": self.manual_result_added, "result_count": len(today)}

    def api_setManualResultAdded(self, q, body):
        self.manual_result_added = "1"
        return {"status": 1, "message": "success"}

    def api_buyBets(self, q, body):
        try:
            numbers = [(n["title"], n["value"]) for n in json.loads(q.get("data", ""))]
        except (ValueError, TypeError, KeyError):
            return {"status": "0", "message": "Invalid data."}
        error, ordid, booked = self.book(q.get("useridddss", ""), numbers, q.get("timeslot_ids", "").split(","))
        if error:
            return {"status": "0", "message": error}
        bar = [{str(i): barcode, "gst_%d" % i: clock(slot)} for i, (slot, barcode) in enumerate(booked, 1)]
        return {"status": "1", "message": "Successful.", "wallet": amount(self.retailer(q["useridddss"])["balance"]),
                "ordid": ordid, "bar": bar}

    def api_ticket_book(self, q, body):
        try:
            order = json.loads(body)
            numbers = [(n["title"], n["value"]) for n in order["data"]]
            slots = [s["id"] for s in order["timeslot_ids"] or []]
        except (ValueError, TypeError, KeyError):
            return {"status": 0, "message": "Invalid data.", "ordid": "0"}
        error, ordid, booked = self.book(order.get("useridddss") or "", numbers, slots)
        if error:
            return {"status": 0, "message": error, "ordid": "0"}
        return {"status": 1, "message": "Successful.", "ordid": ordid,
                "wallet": amount(self.retailer(order["useridddss"])["balance"]),
                "bar": [{str(slot): barcode for slot, barcode in booked}]}

    def api_get_today_transaction(self, q, body):
        keep = {"Current": lambda t: self.win(t) is None and not t["cancelled"], "Wining": lambda t: bool(self.win(t)),
                "Cancel": lambda t: t["cancelled"]}.get(q.get("type"), lambda t: True)
        return self.listing(q, keep)

    def api_get_today_claimed(self, q, body):
        return self.listing(q, lambda t: t["claimed"])

    def api_get_today_cancelled(self, q, body):
        return self.listing(q, lambda t: t["cancelled"])

    def api_get_bet_details(self, q, body):
        t = self.ticket(q.get("barcode", ""))
        if t is None:
            return {"status": 0, "message": "Ticket not found."}
        return {"status": 1, "message": "success", "data": ",".join(n for n, qty in t["numbers"] for _ in range(qty))}

    def api_get_ticket_numbers(self, q, body):
        t = self.ticket(q.get("barcode", ""))
        return [{"title": n, "value": str(qty)} for n, qty in t["numbers"]] if t else []

    def api_cancle_ticket(self, q, body):
        tickets = [t for t in self.tickets if q.get("ord_id") in (t["barcode"], t["ordid"])]
        if not tickets:
            return [{"status": 0, "message": "Ticket not found."}]
        if all(t["cancelled"] for t in tickets):
            return [{"status": 0, "message": "Ticket already cancelled."}]
        if any(t["slot"] <= time.time() for t in tickets if not t["cancelled"]):
            return [{"status": 0, "message": "Draw time is over."}]
        for t in tickets:
            if not t["cancelled"]:
                t["cancelled"] = True
                self.retailer(t["ret_id"])["balance"] += t["price"]
        return [{"status": 1, "message": "Ticket cancelled."}]

    def api_claim_ticket(self, q, body):
        t = self.ticket(q.get("id", ""))
        if t is None or t["ret_id"] != q.get("usersss"):
            return {"status": 0, "message": "Ticket not found."}
        win = self.win(t)
        if t["cancelled"]:
            return {"status": 0, "message": "Ticket is cancelled."}
        if win is None:
            return {"status": 0, "message": "Result not declared."}
        if not win:
            return {"status": 0, "message": "No winning on this ticket."}
        if t["claimed"]:
            return {"status": 0, "message": "Already claimed."}
        t["claimed"] = True
        self.retailer(t["ret_id"])["balance"] += win
        return {"status": 1, "message": "Claimed successfully.", "points": amount(win)}

    def api_reports(self, q, body):
        return self.report(q)

    def api_reports_dummy(self, q, body):
        return self.report(q)

    def api_getResultbydate(self, q, body):
        draws = self.draws(q.get("todatee", ""))
        return {"status": 1, "message": "success", "next_draw_ut": self.next_draw(), "result_count": len(draws),
                "data": self.results(draws)}

    def api_getResultbysession(self, q, body):
        drawn = self.result(int(q["sessionnn"])) if q.get("sessionnn", "").isdigit() else None
        return {"status": 1, "message": "success", "data": self.results([drawn] if drawn else [])}

    def api_get_balance(self, q, body):
        r = self.retailer(q.get("member_id", ""))
        if r is None:
            return {"status": 0, "message": "Invalid user."}
        return {"status": 1, "bal": amount(r["balance"]), "dummy_report": r["dummy_report"]}

    def api_change_password(self, q, body):
        r = self.retailer(q.get("m_id", ""))
        if not all(q.get(k) for k in ("m_id", "old_password", "new_password", "c_new_password")):
            return {"status": 0, "message": "Input fields cannot be empty"}
        if r is None or r["password"] != q["old_password"]:
            return {"status": 0, "message": "Old password is wrong."}
        if q["new_password"] != q["c_new_password"]:
            return {"status": 0, "message": "New password and confirm password do not match."}
        r["password"] = q["new_password"]
        return {"status": 1, "message": "Password changed successfully."}

    def api_get_message(self, q, body):
        r = self.retailer(q.get("member_id", ""))
        if r is None:
            return {"status": 0, "message": "Invalid user."}
        return {"status": 1, "message": "Welcome %s. Next draw at %s." % (r["name"], clock(self.next_draw()))}

    def api_get_advance_time_slot(self, q, body):
        r = self.retailer(q.get("ret_id", ""))
        if r is None:
            return {"status": 0, "message": "Invalid user."}
        first = self.next_draw()
        slots = [s for s in range(first, first + 100 * self.interval, self.interval) if day(s) == day(first)]
        return {"status": 1, "message": "success", "mybal": amount(r["balance"]), "current_time": clock(time.time()),
                "slots": [{"id": s, "title": clock(s), "zone": "AM" if int(clock(s)[:2]) < 12 else "PM"} for s in slots]}

    def portal_getcurrentslot(self, q, body):
        return {"status": 1, "message": "success", "result": {"latesttimeslot": self.next_draw()}}

    def portal_tsnsearch(self, q, body):
        t = self.ticket(q.get("tsninp", ""))
        if t is None:
            return {"bcode": "Not Found", "stat": "Not Found"}
        win = self.win(t)
        stat = "Cancelled" if t["cancelled"] else "Result Pending" if win is None else "Win %s" % amount(win) if win else "No Win"
        return {"bcode": t["barcode"], "stat": stat, "prizeclaim": "Claimed" if t["claimed"] else "Not Claimed" if win else "No Prize"}

    def hub_LoginAPI(self, q, body):
        r = self.retailer(q.get("UserID", ""))
        if r is None or r["member_id"] != q.get("UserID") or r["password"] != q.get("Password"):
            return WRONG_LOGIN
        if r["ret_id"] in self.logged_in:
            return {"error": "User already logged In"}
        self.logged_in.add(r["ret_id"])
        self.lifetime_tokens["%032x" % self.rng.getrandbits(128)] = r["ret_id"]
        return self.user_details(r, q.get("DeviceID", ""))

    def hub_LoginAPILifetime(self, q, body):
        r = self.retailer(self.lifetime_tokens.get(q.get("lifetime_token", ""), ""))
        if r is None:
            return {"error": "Invalid lifetime token"}
        self.logged_in.add(r["ret_id"])
        return self.user_details(r, "")

    def hub_GameListAPI(self, q, body):
        return {"GameList": self.games}


HOSTS = {"api-view.example": "api_", "api-portal.example": "portal_", "www.games-hub.example": "hub_"}


def tls_context(folder):
    """A server context with the stand-in's self-signed certificate for the HOSTS, made once in the folder. Its
    name is its own, so that the certificates of two checkouts are trusted side by side."""
    cert, key = os.path.join(folder, "cert.pem"), os.path.join(folder, "key.pem")
    if not os.path.exists(cert):
        os.makedirs(folder, exist_ok=True)
        subprocess.run(["openssl", "req", "-x509", "-newkey", "rsa:2048", "-nodes", "-days", "3650",
                        "-subj", "/CN=JackPot game-server stand-in %08x" % random.getrandbits(32),
                        "-addext", "subjectAltName=" + ",".join("DNS:" + h for h in HOSTS),
                        "-keyout", key, "-out", cert + ".new"], check=True, capture_output=True)
        os.replace(cert + ".new", cert)
    context = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
    context.load_cert_chain(cert, key)
    return context


class Handler(BaseHTTPRequestHandler):
    protocol_version = "HTTP/1.1"

    def answer(self, method):
        url = urlsplit(self.path)
        host = url.hostname or self.headers.get("Host", "").split(":")[0]
        body = self.rfile.read(int(self.headers.get("Content-Length") or 0)).decode("utf-8") if method == "POST" else ""
        fields = url.query + ("&" + body if "urlencoded" in self.headers.get("Content-Type", "") else "")
        q = {k: v[0] for k, v in parse_qs(fields, keep_blank_values=True).items()}
        if not isinstance(self.connection, ssl.SSLSocket):
            # The game server has no plain-http port: its servers answer only inside TLS.
            self.reply(403, "https only")
            return
        name = url.path.rsplit("/", 1)[-1]
        name = name[:-4] if name.endswith(".php") else name
        action = getattr(game, HOSTS.get(host, "-") + name, None) if url.path.startswith("/api/") else None
        if action is None:
            self.reply(404, "Not Found")
            return
        with game.lock:
            result = action(q, body)
        self.reply(200, result if isinstance(result, str) else json.dumps(result))

    def reply(self, code, text):
        data = text.encode("utf-8")
        self.send_response(code)
        self.send_header("Content-Type", "application/json")
        self.send_header("Content-Length", str(len(data)))
        # One request a plain connection. A tunnel stays open for the client's next requests until the client
        # closes it: closing it first would reset what the client still sends, and with it the answer.
        if not isinstance(self.connection, ssl.SSLSocket):
            self.send_header("Connection", "close")
            self.close_connection = True
        self.end_headers()
        self.wfile.write(data)

    def do_CONNECT(self):
        # An https request: the tunnel's own requests follow on this connection, inside TLS, and name their host
        # in the Host header.
        self.send_response(200)
        self.end_headers()
        self.connection = tls.wrap_socket(self.connection, server_side=True)
        self.rfile, self.wfile = self.connection.makefile("rb"), self.connection.makefile("wb")

    def do_GET(self):
        self.answer("GET")

    def do_POST(self):
        self.answer("POST")

    def log_message(self, *args):
        pass


if __name__ == "__main__":
    parser = argparse.ArgumentParser(description=__doc__.split("\n")[0])
    parser.add_argument("--port", type=int, default=8765)
    parser.add_argument("--interval", type=int, default=360, help="seconds between draws")
    parser.add_argument("--history", type=int, default=0, help="draws already made when the server starts")
    parser.add_argument("--data", default=os.path.join(os.path.dirname(os.path.abspath(__file__)), "data.json"))
    args = parser.parse_args()
    with open(args.data) as f:
        game = Game(json.load(f), args.interval, args.history)
    tls = tls_context(os.path.join(os.path.dirname(os.path.abspath(__file__)), "tls"))
    ThreadingHTTPServer(("127.0.0.1", args.port), Handler).serve_forever()
