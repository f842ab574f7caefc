# Stand-in for the pages 005's server tools show: the SEO tools of tools.example (a form and a result
# table computed from what is asked), WHOIS (a record, or the lookup page when no domain is asked), Yahoo
# Site Explorer and Live Search result pages, Overture bids, and the Alexa traffic graph (a PNG drawn from
# the site and period asked).
import re, struct, zlib
from sites.words import e, number, pages, related, results, words, SITES

HOSTS = ["tools.example", "whois.domaintools.com", "siteexplorer.search.yahoo.com", "search.live.com",
         "uv.bidtool.overture.com", "traffic.alexa.com"]
INPUTS = ["website", "url", "urls", "urls[0]", "keyword", "keys[1]", "query", "queries", "user_input"]


def page(title, body):
    return "<html><head><title>%s</title></head><body>\n<h1>%s</h1>\n%s\n</body></html>\n" % (e(title), e(title), body)


def table(head, rows):
    return "<table border=1><tr>%s</tr>\n%s</table>" % ("".join("<th>%s</th>" % h for h in head), "".join(
        "<tr>%s</tr>\n" % "".join("<td>%s</td>" % e(str(c)) for c in r) for r in rows))


def misspellings(w):
    out = [w[:i] + w[i + 1:] for i in range(len(w))] + [w[:i] + w[i + 1] + w[i] + w[i + 2:] for i in range(len(w) - 1)]
    return sorted(set(x for x in out if x != w and x.strip()))


def tool(name, query):
    given = [(k, query[k]) for k in INPUTS if query.get(k)]
    title = "SEO tool: " + name[0]
    form = '<form action="%s"><input type="hidden" name="knf" value="1">%s<input type="submit" value="Go"></form>' % (
        e(name[1]), "".join('%s: <input name="%s" value="%s"> ' % (e(k), e(k), e(v)) for k, v in (given or [(INPUTS[0], "")])))
    if not given:
        return page(title, form)
    k, v = given[0]
    if name[0] == "misspellinggenerator":
        rows, head = [(m,) for w in v.split() for m in misspellings(w.lower())], ["Misspelling"]
    elif k in ("website", "url", "urls", "urls[0]", "query") and "." in v:
        host = re.sub(r"^https?://", "", v).split("/")[0]
        site = next((s for s in SITES if host in (s["host"], s["host"][4:])), None)
        kws = site["keywords"] if site else sorted(words(host))
        rows = [(w, number(1, 50, host, w), number(1, 50, host, w, "y"), number(1, 50, host, w, "m")) for w in kws]
        head = ["Keyword", "Google", "Yahoo", "MSN"]
    else:
        rows = [(p, number(1000, 900000, p), number(1, 99, p, "c")) for p in [v] + related(v)[:9]]
        head = ["Keyword", "Results", "Competition"]
    return page(title, form + "\n" + table(head, rows))


def png(w, h, values):
    """A w x h bar graph of values (0..1) as a PNG."""
    rows = []
    for y in range(h):
        row = bytearray(b"\0")
        for x in range(w):
            v = values[x * len(values) // w]
            row += b"\x33\x66\xcc" if h - y <= v * (h - 10) else b"\xff\xff\xff"
        rows.append(bytes(row))
    chunk = lambda t, d: struct.pack(">I", len(d)) + t + d + struct.pack(">I", zlib.crc32(t + d))
    return (b"\x89PNG\r\n\x1a\n" + chunk(b"IHDR", struct.pack(">IIBBBBB", w, h, 8, 2, 0, 0, 0)) +
            chunk(b"IDAT", zlib.compress(b"".join(rows))) + chunk(b"IEND", b""))


def serp(engine, q):
    items = "\n".join('<li><a href="%s">%s</a><br>%s</li>' % (e(u), e(t), e(u[7:])) for t, u, s in results(q, 20))
    return page("%s: %s" % (engine, q), "<p>About %s results</p><ol>%s</ol>" % ("{:,}".format(number(10, 9000, engine, q)), items))


def handle(method, path, query, headers, body):
    host = headers["Host"]
    if host == "tools.example":
        m = re.match(r"^/seotools/([a-z]+)/(index\.php|backlinks\.php)$", path)
        if m:
            return 200, {}, tool(m.groups(), query)
    elif host == "whois.domaintools.com":
        d = re.sub(r"^/(https?:/+)?(www\.)?", "", path).split("/")[0] or query.get("q", "")
        if not d:
            return 200, {}, page("Whois Lookup", '<form action="/">Domain: <input name="q"> <input type="submit" value="Lookup"></form>')
        y = number(1996, 2006, d)
        return 200, {}, page("Whois " + d, "<pre>Domain Name: %s\nRegistrar: STAND-IN REGISTRAR INC.\nCreated: %d-%02d-%02d\n"
                             "Expires: %d-%02d-%02d\nName Server: NS1.%s\nName Server: NS2.%s</pre>"
                             % (e(d.upper()), y, number(1, 12, d), number(1, 28, d), y + 10, number(1, 12, d), number(1, 28, d), e(d.upper()), e(d.upper())))
    elif host == "siteexplorer.search.yahoo.com" and path == "/search":
        return 200, {}, serp("Yahoo! Site Explorer", query.get("p", ""))
    elif host == "search.live.com" and path == "/results.aspx":
        return 200, {}, serp("Live Search", query.get("q", ""))
    elif host == "uv.bidtool.overture.com":
        kw = query.get("Keywords", "")
        return 200, {}, page("View Bids: " + kw, table(["Rank", "Advertiser", "Max Bid"], [
            (i + 1, s["title"], "$%.2f" % (number(10, 300, kw, s["host"]) / 100.0 / (i + 1))) for i, (s, k) in enumerate(
                [p for p in pages(kw) if p[1] is None][:5])]))
    elif host == "traffic.alexa.com" and path == "/graph":
        w, h, u = min(int(query.get("w") or 400), 1000), min(int(query.get("h") or 200), 600), query.get("u", "")
        n = {"3m": 13, "6m": 26, "1y": 52, "2y": 104}.get(query.get("r"), 120)
        return 200, {"Content-Type": "image/png"}, png(w, h, [number(10, 100, u, i) / 100.0 for i in range(n)])
    return 404, {}, page("Not Found", "")
