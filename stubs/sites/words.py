# Stand-in data shared by the stand-in search sites: the topics of stubs/data/keywords.txt, the web
# sites of stubs/data/sites.txt, and numbers computed from the words asked for.
import html, os, re, zlib

DATA = os.path.join(os.path.dirname(__file__), "..", "data")


def lines(name):
    with open(os.path.join(DATA, name)) as f:
        return [l.strip() for l in f if l.strip() and not l.startswith("#")]


MODIFIERS, TOPICS = [], []
for l in lines("keywords.txt"):
    if l.startswith("modifiers:"):
        MODIFIERS = [m.strip() for m in l[len("modifiers:"):].split(",")]
    else:
        TOPICS.append([p.strip() for p in l.split(",")])
SITES = []
for l in lines("sites.txt"):
    host, title, kws, text = l.split("|")
    SITES.append({"host": host, "title": title, "keywords": [k.strip() for k in kws.split(",")], "text": text})
e = html.escape


def words(s):
    return set(re.findall(r"[a-z0-9]+", s.lower()))


def number(lo, hi, *parts):
    """A number in lo..hi that stays the same for the same parts."""
    return lo + zlib.crc32("|".join(str(p) for p in parts).encode()) % (hi - lo + 1)


def related(q):
    """Phrases of the topics sharing a word with q, most shared words first (q itself left out)."""
    qw = words(q)
    found = [(len(qw & words(p)), i, p) for t in TOPICS for i, p in enumerate(t)
             if qw & words(p) and p != q.strip().lower()]
    return [p for _, _, p in sorted(found, key=lambda x: (-x[0], x[1]))]


def narrower(q):
    """q with the modifiers a search for it would offer (none for long searches)."""
    q = " ".join(q.lower().split())
    if len(q.split()) > 3:
        return []
    k = number(0, len(MODIFIERS) - 1, q)
    return [q + " " + m for m in (MODIFIERS[k:] + MODIFIERS[:k])[:4] if m not in q]


def slug(p):
    return re.sub(r"[^a-z0-9]+", "-", p.lower()).strip("-")


def pages(q):
    """(site, phrase) of the pages that fit q: the site's home page (phrase None), then its pages of
    the keywords sharing a word with q (all of them when q names the site); all home pages when no
    site fits."""
    qw, out = words(q), []
    for s in SITES:
        hits = [k for k in s["keywords"] if qw & words(k) or s["host"][4:] in q.lower()]
        if hits or qw & words(s["title"]):
            out += [(s, None)] + [(s, k) for k in hits]
    return out or [(s, None) for s in SITES]


def url(site, phrase):
    return site["host"] + "/" + (slug(phrase) + ".html" if phrase else "")


def results(q, n=10):
    """Result list items (title, url, snippet) for a web search of q."""
    out = []
    for s, k in pages(q)[:n]:
        title = (k.title() + " - " if k else "") + s["title"]
        out.append((title, "http://" + url(s, k), s["text"][:140] + "..."))
    return out
