#!/usr/bin/env python3
"""Stand-in for the web geocoder that Form1 asks (maps.google.com/maps/geo, CSV output),
which no machine here reaches. Programs reach it through http_proxy=http://127.0.0.1:PORT.

A place name answers "200,8,<lat>,<lng>" from places.csv (case-insensitive); a point
"lat,lng" answers "200,8,<address>" of the nearest place; an unknown name answers "602,0".
Usage: geocoder.py PORT
"""
import csv, math, os, signal, sys
from http.server import BaseHTTPRequestHandler, HTTPServer
from urllib.parse import parse_qs, urlsplit

with open(os.path.join(os.path.dirname(os.path.abspath(__file__)), "places.csv"), newline="", encoding="utf-8") as f:
    PLACES = [(p["name"], float(p["lat"]), float(p["lng"]), p["address"]) for p in csv.DictReader(f)]


def distance(lat1, lng1, lat2, lng2):
    """Great-circle angle between two points, in radians."""
    lat1, lng1, lat2, lng2 = map(math.radians, (lat1, lng1, lat2, lng2))
    h = math.sin((lat2 - lat1) / 2) ** 2 + math.cos(lat1) * math.cos(lat2) * math.sin((lng2 - lng1) / 2) ** 2
    return 2 * math.asin(min(1.0, math.sqrt(h)))


def answer(query):
    try:
        lat, lng = (float(part) for part in query.split(","))
    except ValueError:
        for name, plat, plng, _ in PLACES:
            if name.lower() == query.strip().lower():
                return f"200,8,{plat},{plng}"
        return "602,0"
    nearest = min(PLACES, key=lambda p: distance(lat, lng, p[1], p[2]))
    return f"200,8,{nearest[3]}"


class Handler(BaseHTTPRequestHandler):
    # HTTP/1.0 with no Content-Length: the body ends where the connection closes.
    def do_GET(self):
        query = parse_qs(urlsplit(self.path).query).get("q", [""])[0]
        self.send_response(200)
        self.send_header("Content-Type", "text/plain; charset=utf-8")
        self.send_header("Connection", "close")
        self.end_headers()
        self.wfile.write(answer(query).encode("utf-8"))


if __name__ == "__main__":
    server = HTTPServer(("127.0.0.1", int(sys.argv[1])), Handler)
    signal.signal(signal.SIGTERM, lambda *_: sys.exit(0))
    try:
        server.serve_forever()
    except KeyboardInterrupt:
        pass
    finally:
        server.server_close()
