# Stand-in for the web sites that search results lead to (stubs/data/sites.txt): a home page and a page
# per keyword of the site, with title, meta description and keywords, headings, links, bold words and
# text, for meta keywords and keyword density. Home pages give meta keywords as <meta name="keywords"
# content="...">, keyword pages as <meta http-equiv='keywords' content='...'>.
from sites.words import SITES, e, related, slug

BY_HOST = {}
for s in SITES:
    BY_HOST[s["host"]] = BY_HOST[s["host"][4:] if s["host"].startswith("www.") else s["host"]] = s
HOSTS = list(BY_HOST)


def render(s, k):
    kws = [k] + [x for x in related(k) if x != k][:6] if k else s["keywords"]
    title = (k.title() + " - " if k else "") + s["title"]
    meta = ("<meta http-equiv='keywords' content='%s'>" if k else '<meta name="keywords" content="%s">') % e(", ".join(kws))
    first, rest = s["text"].split(". ", 1)
    links = " | ".join('<a href="/%s.html">%s</a>' % (slug(x), e(x.title())) for x in s["keywords"])
    return ('<html><head><title>%s</title>\n<meta name="description" content="%s">\n%s\n'
            '<style>body{font-family:sans-serif}</style></head>\n<body>\n<h1>%s</h1>\n<p><b>%s</b>. %s</p>\n<h2>%s</h2>\n'
            '<p>%s</p>\n<h3>More from %s</h3>\n<p>%s</p>\n<script>var visits = 0;</script>\n</body></html>\n'
            % (e(title), e(first), meta, e(title), e(first), e(rest), e(", ".join(kws).title()), e(rest), e(s["title"]), links))


def handle(method, path, query, headers, body):
    s = BY_HOST[headers["Host"]]
    if path == "/":
        return 200, {}, render(s, None)
    for k in s["keywords"]:
        if path == "/" + slug(k) + ".html":
            return 200, {}, render(s, k)
    return 404, {}, "<html><head><title>Not found</title></head><body><h1>Not found</h1></body></html>"
