# Stand-in for the website marketplace (flippa.com): category pages, listing detail pages and
# due-diligence pages, computed from stubs/data/flippa-listings.csv.
# Category pages hold PAGE_SIZE listings per "page" (an empty page past the end); their rows alternate
# between the two row markups by page, and each listing is in the rows, in the page's JSON state, or in
# both (by its place in the category). Detail pages alternate between the two detail markups by listing.
import csv, html, json, os, re

HOSTS = ["flippa.com", "www.flippa.com"]
BASE = "https://flippa.com"
PAGE_SIZE = 3
DATA = os.path.join(os.path.dirname(__file__), "..", "data", "flippa-listings.csv")
with open(DATA, newline="") as f:
    LISTINGS = list(csv.DictReader(f))


def slug(l):
    return l["id"] + "-" + re.sub(r"[^a-z0-9]+", "-", l["title"].lower()).strip("-")


def money(v):
    return "${:,}".format(int(v))


def num(v):
    return "{:,}".format(int(v)) if v else "n/a"


def page(title, body):
    return "<!DOCTYPE html>\n<html><head><title>%s</title></head><body>\n%s\n</body></html>\n" % (html.escape(title), body)


def category(cat, n):
    lst = [l for l in LISTINGS if l["category"] == cat]
    rows, data = [], []
    for i in range((n - 1) * PAGE_SIZE, min(n * PAGE_SIZE, len(lst))):
        l, e = lst[i], html.escape
        if i % 3 != 2:  # in the rows
            href = "/" + slug(l) if n % 2 else BASE + "/" + slug(l)
            cells = ('<a class="searchResultLink" href="%s"><h3 class="listingName">%s</h3></a>\n'
                     '<span class="currentPrice">%s</span> <span class="saleProgress"><b>%s bids</b></span>'
                     % (e(href), e(l["title"]), money(l["price"]), l["bids"]))
            if l["bin"]:
                cells += ' <span class="buyItNow">Buy It Now %s</span>' % money(l["bin"])
            rows.append('<li class="SearchResults-item"><div class="SearchResults-listing">%s</div></li>' % cells
                        if n % 2 else '<li class="listing-row">%s</li>' % cells)
        if i % 3 != 1:  # in the JSON state
            data.append({"id": l["id"], "property_name": l["title"], "html_url": BASE + "/" + slug(l),
                         "external_url": "http://" + l["site"], "bid_count": int(l["bids"]),
                         "buy_it_now_price": int(l["bin"]) if l["bin"] else "", "current_price": int(l["price"]),
                         "established_at": l["established"], "page_views_per_month": int(l["views"]),
                         "uniques_per_month": int(l["uniques"]), "revenue_per_month": int(l["revenue"]),
                         "profit_per_month": int(l["profit"])})
    state = {"context": {"dispatcher": {"stores": {"SearchStore": {"searchResults": {
        "websites/%s?page=%d" % (cat, n): {"data": data}}}}}}}
    lists = ('<ul class="SearchResults-list">\n%s\n</ul>' if n % 2 else '<div class="ResultsList"><ul>\n%s\n</ul></div>')
    return page("Websites for sale", lists % "\n".join(rows) +
                '\n<script class="ApplicationState">window.App = %s;</script>' % json.dumps(state))


def detail(l, idx):
    e = html.escape
    src = l["sources"].split(";")
    uniq = (l["content"], l["design"])
    if idx % 2 == 0:
        body = ('<h1>%s</h1>\n<a class="propertyIdentifierLink" href="http://%s">%s</a>\n'
                '<div class="UserProfile-username">Seller <a href="/users/%s">%s</a></div>\n'
                '<table class="Table--siteInfo"><tr><td>Site Established</td><td>%s</td></tr></table>\n'
                '<table><tr><th id="traffic-pageviews">Page Views</th><th id="traffic-uniques">Uniques</th></tr>\n'
                '<tr><td headers="traffic-pageviews">%s / month</td><td headers="traffic-uniques">%s / month</td></tr></table>\n'
                '<table><tr><td headers="details-revenue">%s</td><td headers="details-profit">%s</td></tr>\n<tr>%s</tr></table>\n'
                '<table><tr><td headers="stat-pr">%s</td><td headers="stat-alexa">%s</td><td headers="stat-semkey">%s</td>'
                '<td headers="stat-linkgoog">%s</td><td headers="stat-linkmaj">%s</td></tr></table>\n'
                '<h2>Site Uniqueness</h2>\n<ul class="briefdata"><li>%s</li><li>%s</li></ul>\n'
                % ((e(l["title"]), l["site"], l["site"], l["seller"], l["seller"], l["established"],
                   num(l["views"]), num(l["uniques"]), money(l["revenue"]), money(l["profit"]),
                   "".join('<td headers="details-revenue-source-%d">%s</td>' % (k, "Yes" if s in src else "No")
                           for k, s in enumerate(["ads", "product", "affiliate"])),
                   l["pr"], num(l["alexa"]), num(l["semkey"]), num(l["glinks"]), num(l["mlinks"])) + uniq))
    else:
        snap = "".join('<div class="Snapshot-item"><div class="Snapshot-label">%s</div><div class="Snapshot-value">%s</div></div>' % kv
                       for kv in [("Page Views", num(l["views"])), ("Unique Visits", num(l["uniques"])),
                                  ("Gross Revenue", money(l["revenue"]) + " p/mo"), ("Net Profit", money(l["profit"]) + " p/mo")])
        info = "".join("<tr><td>%s</td><td>%s</td></tr>" % kv for kv in [
            ("Site Established", l["established"]), ("Links In Google", num(l["glinks"])),
            ("MajesticSEO Inbound Links", num(l["mlinks"])), ("Pages In Google", l["pr"]),
            ("Alexa Rank", num(l["alexa"])), ("Content Unique", uniq[0]), ("Design Unique", uniq[1])])
        body = ('<h1>%s</h1>\n<div class="propertyIdentifier propertyIdentifier--domain">%s</div>\n'
                '<div class="UserProfile-username"><a href="%s/users/%s">%s</a></div>\n'
                '<div class="Snapshot">%s</div>\n<table class="Table Table--siteInfo">%s</table>\n'
                % (e(l["title"]), l["site"], BASE, l["seller"], l["seller"], snap, info))
    body += '<a class="duediligence btn" href="/%s/due-diligence">Due Diligence</a>' % slug(l)
    return page(l["title"], body)


def handle(method, path, query, headers, body):
    m = re.match(r"^/websites/([a-z-]+)/?$", path)
    if m and any(l["category"] == m.group(1) for l in LISTINGS):
        n = int(query.get("page") or 1)
        return 200, {}, category(m.group(1), max(n, 1))
    m = re.match(r"^/(\d+)-[a-z0-9-]+(/due-diligence)?/?$", path)
    for idx, l in enumerate(LISTINGS):
        if m and l["id"] == m.group(1):
            if m.group(2):
                return 200, {}, page(l["title"] + " due diligence",
                                     '<div id="stats-semrush"><h2>SEMRush Rank: %s</h2></div>' % num(l["semrank"]))
            return 200, {}, detail(l, idx)
    return 404, {}, page("Not found", "<h1>Page not found</h1>")
