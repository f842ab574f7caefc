# Stand-in for the web searches 005 reads: related searches of Ask, Lycos and Search.com, and the result
# pages of AltaVista, all computed from the search and the topics of stubs/data/keywords.txt; the related
# searches include the host names of the sites that fit the search.
from urllib.parse import quote_plus
from sites.words import e, number, narrower, pages, related, results, words

HOSTS = ["www.ask.com", "ask.com", "search.lycos.com", "www.search.com", "search.com", "www.altavista.com", "altavista.com"]


def page(title, body):
    return "<html><head><title>%s</title></head><body>\n%s\n</body></html>\n" % (e(title), body)


def result_list(q, n=10):
    return "\n".join('<div class="res"><a href="%s">%s</a><br>%s<br><span class="url">%s</span></div>'
                     % (e(u), e(t), e(s), e(u[7:])) for t, u, s in results(q, n))


def names(q):
    return [s["title"] for s, k in pages(q) if k is None][:3]


def hosts(q):
    """Host names of the sites with pages that fit q (some without "www."), q itself left out."""
    fit = [s["host"][4 * number(0, 1, q, s["host"]):] for s, k in pages(q) if k]
    return [h for i, h in enumerate(fit) if h not in fit[:i] and h != q.strip().lower()][:2]


def ask(q):
    rel = (related(q) + narrower(q))[:8] + hosts(q)
    cells = "".join('<tr><td class="p5_0"><a href="/web?q=%s&qsrc=1">%s</a></td></tr>\n' % (quote_plus(p), e(p)) for p in rel)
    cells += '<tr><td class="t">Related Names</td></tr>\n' + "".join(
        '<tr><td class="p5_0"><a href="/web?q=%s&qsrc=2">%s</a></td></tr>\n' % (quote_plus(n), e(n)) for n in names(q))
    return page(q + " - Ask Search", result_list(q) + '\n<table id="rel"><tr><td class="t">Narrow Your Search</td></tr>\n%s</table>' % cells)


def lycos(q):
    rel = narrower(q) + related(q)[::-1][:4] + hosts(q)
    items = "".join('<div class="rslts_zoomitm"><a href="/?query=%s">%s</a></div>\n' % (quote_plus(p), e(p)) for p in rel)
    items += "<strong>Related Names</strong>\n" + "".join(
        '<div class="rslts_zoomitm"><a href="/?query=%s">%s</a></div>\n' % (quote_plus(n), e(n)) for n in names(q))
    return page("Lycos Search: " + q, result_list(q) + '\n<div class="rslts_zoom"><strong>Related Searches</strong>\n%s</div>' % items)


def searchcom(q):
    qw, rel = words(q), related(q)
    out = result_list(q)
    for head, lst in (("Narrow Your Search", [p for p in rel if qw <= words(p)] + narrower(q)),
                      ("Expand Your Search", [p for p in rel if not qw <= words(p)][:8] + hosts(q))):
        if lst:
            out += "\n<h2>%s</h2><ul>%s</ul>" % (head, "".join(
                '<li><a href="/search?q=%s">%s</a></li>' % (quote_plus(p), e(p)) for p in lst))
    return page(q + " - Search.com", out)


def altavista(q, n):
    res = results(q, n)
    items = "\n".join('<a class="res" href="%s">%s</a><br><span class="s">%s</span><br><span class=ngrn>%s</span><br><br>'
                      % (e(u), e(t), e(s), e(u[7:])) for t, u, s in res)
    return page("AltaVista Web Search: " + q, '<div id="hd">AltaVista</div>\n<div class="info">AltaVista found {:,} results</div>\n{}'
                .format(len(res) * number(120, 4800, q), items))


def handle(method, path, query, headers, body):
    host = headers["Host"]
    if path == "/web" and "ask" in host:
        return 200, {}, ask(query.get("q", ""))
    if path == "/" and "lycos" in host:
        return 200, {}, lycos(query.get("query", ""))
    if path == "/search" and "search.com" in host:
        return 200, {}, searchcom(query.get("q", ""))
    if path == "/web/results" and "altavista" in host:
        return 200, {}, altavista(query.get("q", ""), int(query.get("nbq") or 10))
    return 404, {}, page("Not found", "<h1>Not found</h1>")
