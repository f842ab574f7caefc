# Stand-in for 005's vendor server (mainURL https://elrotor.example/freeibresearch/). Notices, usage
# counters and the shared AdWords account are plain stand-ins, answered as XML whose values are Base64.
# The registration server always refuses: getregistration.php answers "0" to registration and to the
# check. A licence request (index.php?p=register&action=insert) with an e-mail and a name answers OK;
# getupdate.php answers a small file with no length, compressed when asked, as a script's download may.
import base64, collections, gzip
from sites.words import e, lines

HOSTS = ["elrotor.example"]
BASE = "/freeibresearch/"
SHARED = [l.split()[:2] for l in lines("google-accounts.txt") if l.endswith(" shared")]
USES = collections.Counter()
BAD = set()


def xml(items):
    b = lambda v: base64.b64encode(str(v).encode("ascii")).decode()
    return '<?xml version="1.0" encoding="us-ascii"?>\n<items>\n%s</items>\n' % "".join(
        "<item>%s</item>\n" % "".join("<%s>%s</%s>" % (k, b(v), k) for k, v in i) for i in items)


def handle(method, path, query, headers, body):
    if not path.startswith(BASE):
        return 404, {}, "Not found"
    name, user = path[len(BASE):], query.get("userid", "")
    ok = {"Content-Type": "text/xml"}
    if name == "get.php":
        return 200, ok, xml([[("link", "https://elrotor.example/freeibresearch/index.php?p=news&affID=" + query.get("affID", "")),
                              ("hyptitle", "Read the news"), ("title", "Notice for program " + query.get("programID", "")),
                              ("content1", "This notice comes from the local stand-in server."), ("content2", ""),
                              ("content3", "User " + (user or "(none)")), ("image", ""), ("type", "0")]])
    if name == "getuserinfo.php":
        return 200, ok, xml([[("apiuse", USES[(user, "adwords")]), ("googleuse", USES[(user, "adwords")]),
                              ("msnuse", 0), ("yahoouse", 0), ("maxapiuse", 1000), ("maxgoogleuse", 1000),
                              ("maxmsnuse", 500), ("maxyahoouse", 500)]])
    if name == "getadwords.php":
        if query.get("AA_id"):
            BAD.add(query["AA_id"])
            return 200, ok, xml([])
        USES[(user, "adwords")] += 1
        return 200, ok, xml([[("id", i + 1), ("login", a[0]), ("password", a[1]), ("errortodaymax", len(BAD))]
                             for i, a in enumerate(SHARED)])
    if name == "getregistration.php":
        return 200, {"Content-Type": "text/plain"}, "0"
    if name == "index.php" and query.get("p") == "register":
        if query.get("action") == "insert":
            ok = query.get("RE_email", "").strip() and query.get("RE_name", "").strip()
            return 200, {"Content-Type": "text/plain"}, "OK" if ok else "ERROR"
        return 200, {}, ('<html><head><title>Get a licence</title></head><body><h1>Get a licence</h1>\n<form action="index.php">'
                         '<input type="hidden" name="p" value="register"><input type="hidden" name="action" value="insert">'
                         '<input type="hidden" name="RE_program" value="%s">Name: <input name="RE_name"> E-mail: <input name="RE_email">'
                         ' <input type="submit" value="Send me a licence"></form></body></html>' % e(query.get("RE_program", "")))
    if name == "getupdate.php":
        data = ("Update of program %s from version %s (stand-in file).\r\n" % (query.get("programID", ""), query.get("RE_version", ""))).encode()
        out = {"Content-Type": "application/octet-stream", "Content-Disposition": "attachment; filename=update.exe", "Content-Length": None}
        if "gzip" in headers.get("Accept-Encoding", ""):
            data, out["Content-Encoding"] = gzip.compress(data), "gzip"
        return 200, out, data
    return 404, {}, "Not found"
