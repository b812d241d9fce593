#!/usr/bin/env python3
"""Stand-in for the payment service's NVP API, which can't be reached from here.

Takes URL-encoded name=value pairs by HTTP POST and answers the same way. Sales and refunds are
kept in memory (lost on exit). Methods: DoDirectPayment (Sale), RefundTransaction.
Start: python3 stubs/gateway.py [port]   (127.0.0.1, port 8765 by default)
"""
import random
import string
import sys
import threading
from datetime import datetime, timezone
from decimal import Decimal, InvalidOperation
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import parse_qsl, urlencode

sales = {}
lock = threading.Lock()


def now():
    return datetime.now(timezone.utc).strftime("%Y-%m-%dT%H:%M:%SZ")


def new_id(n=17):
    return "".join(random.choices(string.ascii_uppercase + string.digits, k=n))


def fail(code, short, long):
    return {"ACK": "Failure", "L_ERRORCODE0": code, "L_SHORTMESSAGE0": short,
            "L_LONGMESSAGE0": long, "L_SEVERITYCODE0": "Error"}


def luhn(acct):
    if not acct.isdigit():
        return False
    total = 0
    for i, c in enumerate(reversed(acct)):
        d = int(c) * (2 if i % 2 else 1)
        total += d - 9 if d > 9 else d
    return total % 10 == 0


def money(text):
    try:
        d = Decimal(text)
        return d.quantize(Decimal("0.01")) if d.is_finite() else None
    except (InvalidOperation, TypeError):
        return None


def expiry_ok(exp):
    if len(exp) != 6 or not exp.isdigit() or not 1 <= int(exp[:2]) <= 12:
        return False
    today = datetime.now(timezone.utc)
    return (int(exp[2:]), int(exp[:2])) >= (today.year, today.month)


def sale(p):
    if p.get("PAYMENTACTION") != "Sale":
        return fail("52005", "Unsupported action", "Only PAYMENTACTION=Sale is supported.")
    if not luhn(p.get("ACCT", "")):
        return fail("52001", "Invalid card number", "The card number is not valid.")
    if not expiry_ok(p.get("EXPDATE", "")):
        return fail("52002", "Invalid expiration date", "The expiration date (MMYYYY) is missing, malformed or past.")
    amt = money(p.get("AMT"))
    if amt is None or amt <= 0:
        return fail("52003", "Invalid amount", "The amount must be a number greater than zero.")
    if not p.get("FIRSTNAME") or not p.get("LASTNAME"):
        return fail("52004", "Missing name", "FIRSTNAME and LASTNAME are required.")
    tid = new_id()
    sales[tid] = {"AMT": amt, "REFUNDED": Decimal("0.00")}
    # AVS: Y = street and ZIP sent, Z = ZIP only, A = street only, N = neither.
    street, zip_ = bool(p.get("STREET")), bool(p.get("ZIP"))
    avs = "Y" if street and zip_ else "Z" if zip_ else "A" if street else "N"
    return {"ACK": "Success", "TRANSACTIONID": tid, "AMT": str(amt), "AVSCODE": avs}


def refund(p):
    rec = sales.get(p.get("TRANSACTIONID", ""))
    if rec is None:
        return fail("53001", "Unknown transaction", "No sale with this transaction ID.")
    remaining = rec["AMT"] - rec["REFUNDED"]
    kind = p.get("REFUNDTYPE")
    if kind == "Full":
        if remaining <= 0:
            return fail("53002", "Nothing to refund", "This sale has already been fully refunded.")
        amt = remaining
    elif kind == "Partial":
        amt = money(p.get("AMT"))
        if amt is None or not 0 < amt <= remaining:
            return fail("53003", "Invalid refund amount", "The amount must be above zero and at most %s." % remaining)
    else:
        return fail("53004", "Invalid refund type", "REFUNDTYPE must be Full or Partial.")
    rec["REFUNDED"] += amt
    return {"ACK": "Success", "REFUNDTRANSACTIONID": new_id(), "GROSSREFUNDAMT": str(amt),
            "TOTALREFUNDEDAMOUNT": str(rec["REFUNDED"])}


METHODS = {"DoDirectPayment": sale, "RefundTransaction": refund}


def handle(p):
    if not (p.get("USER") and p.get("PWD") and p.get("SIGNATURE")):
        return fail("51001", "Security error", "Security header is not valid: USER, PWD and SIGNATURE are required.")
    method = METHODS.get(p.get("METHOD"))
    if method is None:
        return fail("51002", "Unknown method", "METHOD is missing or not supported.")
    with lock:
        return method(p)


class Handler(BaseHTTPRequestHandler):
    def do_POST(self):
        body = self.rfile.read(int(self.headers.get("Content-Length") or 0)).decode("utf-8")
        p = dict(parse_qsl(body, keep_blank_values=True))
        reply = handle(p)
        reply.setdefault("TIMESTAMP", now())
        data = urlencode(reply).encode("utf-8")
        self.send_response(200)
        self.send_header("Content-Type", "text/plain; charset=utf-8")
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def log_message(self, *args):
        pass


if __name__ == "__main__":
    port = int(sys.argv[1]) if len(sys.argv) > 1 else 8765
    ThreadingHTTPServer(("127.0.0.1", port), Handler).serve_forever()
