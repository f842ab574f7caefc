# Stand-in for Google: the account sign-in (accounts of stubs/data/google-accounts.txt, no real
# account), the AdWords session and traffic estimator (a row per keyword asked), Google Trends (a graph
# page for a term of the topics, else "not enough search volume") and web search result pages.
import secrets
from urllib.parse import parse_qsl, quote_plus
from sites.words import e, lines, number, related, results, words, TOPICS

HOSTS = ["www.google.com", "google.com", "adwords.google.com"]
ACCOUNTS = dict(l.split()[:2] for l in lines("google-accounts.txt"))
TICKETS, SESSIONS = {}, set()
KNOWN = set().union(*(words(p) for t in TOPICS for p in t))


def page(title, body):
    return "<html><head><title>%s</title></head><body>\n%s\n</body></html>\n" % (e(title), body)


def sign_in(error=""):
    return page("Google Accounts", '<h1>Google AdWords</h1>\n%s<form method="post" action="https://www.google.com/accounts/ServiceLoginAuth">'
                'Email: <input name="Email"> Password: <input type="password" name="Passwd"> '
                '<input type="submit" name="null" value="Sign in"></form>\n<p>Sign in to Google AdWords with your Google Account.</p>' % error)


def login(body):
    f = dict(parse_qsl(body.decode()))
    email, pwd = f.get("Email", ""), f.get("Passwd", "")
    if email in ACCOUNTS and ACCOUNTS[email] == pwd:
        t = secrets.token_hex(8)
        TICKETS[t] = email
        to = f.get("continue", "https://adwords.google.com/select/gaiaauth") + "?auth=" + t
        return 200, {}, page("Redirecting", '<a href="%s">Continue to Google AdWords</a>' % e(to))
    return 200, {}, page("Google Accounts", '<a href="https://www.google.com/accounts/ServiceLogin?service=adwords">Sign in again</a>\n'
                         '<p class="errormsg">Username and password do not match.</p>')


def session(headers):
    c = dict(p.strip().split("=", 1) for p in (headers.get("Cookie") or "").split(";") if "=" in p)
    return c.get("ADWSESSION") in SESSIONS


def estimator(kws, lang):
    rows = ""
    for k in kws:
        vol = number(1, 60, k, lang) * (3 if words(k) <= KNOWN else 1)
        lo = number(5, 150, k) / 100.0
        clicks = number(0, 40, k, "clicks")
        rows += ('<tr class="row"><td class="kw">%s</td><td class="vol"><table class="noborders"><tr>   <td style="background:#3c3;width:%dpx;height:8px"></td></tr></table></td>'
                 '<td class="cpc">$%.2f - $%.2f</td><td class="pos">%d - %d</td><td class="clicks">%d - %d</td></tr>\n'
                 % (e(k), vol * 8, lo, lo * 2.5, number(1, 3, k), number(4, 10, k), clicks, clicks * 2 + 1))
    return page("Traffic Estimator - Google AdWords", '<table class="results">\n<tr><th>Keywords</th><th>Search Volume</th><th>Estimated CPC</th>'
                '<th>Estimated Ad Positions</th><th>Estimated Clicks / Day</th></tr>\n%s<tr class="total"><th>Overall</th><th></th><th></th><th></th><th></th></tr>\n</table>' % rows)


def trends(q, date):
    if not words(q) & KNOWN:
        return page("Google Trends", "<p>Your terms - <b>%s</b> - do not have enough search volume to show graphs.<br><br>Suggestions: make sure all words are spelled correctly.</p>" % e(q))
    periods = ["%s %s" % (m, date) for m in "Jan Feb Mar Apr May Jun Jul Aug Sep Oct Nov Dec".split()] if date else \
        ["Q%d %d" % (n, y) for y in (2004, 2005, 2006) for n in (1, 2, 3, 4)]
    bars = "".join("<tr><td>%s</td><td><div style='background:#4684ee;width:%dpx'>&nbsp;</div></td><td>%.2f</td></tr>\n"
                   % (p, v * 4, v / 50.0) for p, v in ((p, number(10, 100, q, p)) for p in periods))
    regions = " ".join("<a href='/trends?q=%s&geo=%s'>%s</a>" % (quote_plus(q), g, n) for g, n in (("US", "United States"), ("GB", "United Kingdom"), ("CA", "Canada")))
    return ("<html><head><title>Google Trends: %s</title></head><body>\n"
            "<table width=100%% cellpadding=0 cellspacing=0 ><tr><td><a href='/trends'>Google Trends</a></td></tr></table><script>document.f.q.focus();</script>\n"
            "<form name=f action='/trends'><table><tr><td><input name=q value='%s'><input type='submit' value='Search Trends'> <select name=date><option>2006</option><option>2005</option><option>2004</option></select></td></tr></table></form>\n"
            "<div id=legend><b>%s</b> Search Volume index</div>\n<table class=graph>\n%s</table>\n<p>Top regions: %s</p>\n"
            "<font size=-1 color=#676767>Google Trends &copy;2006 Google</font></body></html>\n" % (e(q), e(q), e(q), bars, regions))


def search(q):
    res = results(q)
    items = "\n".join('<div class="g"><a href="%s">%s</a><br>%s<br><cite>%s</cite></div>' % (e(u), e(t), e(s), e(u[7:])) for t, u, s in res)
    more = " ".join('<a href="/search?q=%s">%s</a>' % (quote_plus(p), e(p)) for p in related(q)[:6])
    return page(q + " - Google Search", "<p>Results 1 - %d of about %s for <b>%s</b></p>\n%s\n<p>Searches related to %s: %s</p>"
                % (len(res), "{:,}".format(len(res) * number(300, 90000, q)), e(q), items, e(q), more))


def handle(method, path, query, headers, body):
    host = headers["Host"]
    if host == "adwords.google.com":
        if path == "/select/gaiaauth" and query.get("auth") in TICKETS:
            s = secrets.token_hex(8)
            SESSIONS.add(s)
            return 200, {"Set-Cookie": "ADWSESSION=%s; Path=/" % s}, page("Google AdWords", "<h1>Campaign Summary</h1>\n<p>Signed in as %s. No campaigns yet.</p>" % e(TICKETS.pop(query["auth"])))
        if path == "/select/main" and query.get("cmd") == "TrafficEstimatorSandbox" and session(headers) or path == "/select/TrafficEstimatorSandbox":
            return 200, {}, estimator([k.strip() for k in query.get("keywords", "").splitlines() if k.strip()], query.get("language", ""))
        return 200, {}, sign_in()
    if path == "/accounts/ServiceLoginAuth" and method == "POST":
        return login(body)
    if path.startswith("/accounts/"):
        return 200, {}, sign_in()
    if path == "/trends":
        return 200, {}, trends(query.get("q", "").strip(), query.get("date", ""))
    if path == "/search":
        return 200, {}, search(query.get("q", ""))
    return 404, {}, page("Not Found", "<h1>Not Found</h1>")
