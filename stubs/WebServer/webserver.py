#!/usr/bin/python3
"""Stand-in for the program's web servers (update site, data-file site, web databases, upload pages,
web SQL) on this machine's loopback. The program reaches it when its registry setting
WebStandInServer holds host:port (WebMiscRout.WebUrlMap); each address then comes as
/<original host>/<path>. The host is dropped: the vendor's sites share one store folder, laid out
by path (csds2/, choreodb/, faqdb/, helpdb/, admin2/, ...).

  python3 webserver.py STORE [PORT]     (default port 8018; FTP on PORT+1 when pyftpdlib is there)

Store files: any file is served as is (also a .php page the stand-in does not make itself);
<dir>/records/<id>.txt are the records of a web database (choreodb, faqdb, helpdb, ideas);
faqdb/sections.txt and categories.txt the FAQ's sections and categories; recorddb/cuesheets/<id>.txt
the square cue sheets; recorddb/clips/ the uploaded music clips; contacts.txt holds "UserId<TAB>UserKey<TAB>Name" lines;
admin2/pin.txt the web-SQL PIN, admin2/web.sqlite its database; ftpusers.txt "user<TAB>password".
userinfo.mdb (the licence file) is never served or stored.
"""
import base64, cgi, datetime, html, os, re, sqlite3, sys, threading
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import urlsplit, parse_qs, unquote

STORE = os.path.abspath(sys.argv[1] if len(sys.argv) > 1 else 'store')
PORT = int(sys.argv[2]) if len(sys.argv) > 2 else 8018
LOCK = threading.Lock()
# Upload pages and the folder (under the store) that keeps what they receive.
UPLOAD_DIRS = {'csds2upload.php': 'csds2', 'web_seqmdb_upload.php': 'csds2',
               'recorddbupload.php': 'recorddb/clips', 'helpdbupload.php': 'helpdb/uploads'}


def store_path(rel):
    p = os.path.normpath(os.path.join(STORE, rel))
    if p != STORE and not p.startswith(STORE + os.sep):
        raise PermissionError(rel)
    return p


def read(rel, default=None):
    p = store_path(rel)
    if not os.path.isfile(p):
        return default
    with open(p, 'r', encoding='utf-8', errors='replace') as f:
        return f.read()


def records(app):
    """Ids and files of the records of one web database, ascending."""
    d = store_path(os.path.join(app, 'records'))
    ids = sorted(int(n[:-4]) for n in os.listdir(d) if re.fullmatch(r'\d+\.txt', n)) if os.path.isdir(d) else []
    return [(i, os.path.join(d, '%d.txt' % i)) for i in ids]


def stamp(path):
    return datetime.datetime.fromtimestamp(os.path.getmtime(path)).strftime('%Y-%m-%d %H:%M:%S')


def contacts():
    out = {}
    for line in (read('contacts.txt', '') or '').splitlines():
        f = line.split('\t')
        if len(f) >= 2 and f[0].strip().isdigit():
            out[int(f[0])] = (f[1].strip(), f[2].strip() if len(f) > 2 else '')
    return out


def record_field(text, name):
    m = re.search('#' + name + r':([^#\r\n]*)', text)
    return m.group(1).strip() if m else ''


def record_lines(text):
    """The #TEXT# section of a stored record."""
    m = re.search(r'#TEXT#\r?\n(.*?)(?:\r?\n#(?:COMMENTS|EXTERNALCOMMENTS|END)#)', text, re.S)
    return m.group(1).splitlines() if m else []


def hex_text(h):
    return bytes.fromhex(h).decode('utf-8', 'replace') if h else ''


def choreo_upload(q):
    """csds_upload.php: a new record of the web choreography database, checked against contacts."""
    uid, key = int(q.get('UserId', '0') or 0), q.get('UserKey', '')
    who = contacts().get(uid)
    if who is None:
        return 'FAIL - ID'
    if who[0] != key:
        return 'FAIL - KEY'
    text = hex_text(q.get('Text', '')).replace("\\'", "'").strip()
    if not text:
        return 'FAIL - TEXT'
    with LOCK:
        ids = [i for i, _ in records('choreodb')]
        new = (ids[-1] if ids else 0) + 1
        now = datetime.datetime.now().strftime('%Y-%m-%d %H:%M:%S')
        lines = text.replace('\r\n', '\n').split('\n')
        body = ['#BEGIN#', '#RECORDID:%d#' % new, '#SUBMITTEDBY:%d#' % (0 if q.get('Anon') == '1' else uid),
                '#SEQTYPEIND:%s#' % q.get('SeqTypeInd', '0'), '#LEVELIND:%s#' % q.get('LevelInd', '0'),
                '#DIFFICULTYIND:%s#' % q.get('DifficultyInd', '0'), '#NTEXTLINE:%d#' % len(lines),
                '#MODDATETIME:%s#' % now, '#CREATEDATETIME:%s#' % now, '#TEXT#'] + lines + ['#END#']
        p = store_path('choreodb/records/%d.txt' % new)
        os.makedirs(os.path.dirname(p), exist_ok=True)
        with open(p, 'w', encoding='utf-8') as f:
            f.write('\n'.join(body) + '\n')
    return 'SUCCESS %d' % new


def make_seq_database(q):
    """makeseqdatabase2.php: the stored choreography of one type and level as an at-sign text file."""
    out = []
    for i, p in records('choreodb'):
        t = read(os.path.relpath(p, STORE))
        if record_field(t, 'SEQTYPEIND') == q.get('SeqType') and record_field(t, 'LEVELIND') == q.get('SeqLevel'):
            out += record_lines(t) + ['@']
    return '\r\n'.join(out) + '\r\n' if out else ''


def web_exec_sql(form):
    """web_exec_sql.php: runs the hex-coded SQL on admin2/web.sqlite when the PIN matches."""
    pin = (read('admin2/pin.txt', '') or '').strip()
    if not pin or form.get('PIN', '') != pin:
        return 'FAIL - PIN'
    try:
        sql = hex_text(form.get('sql', ''))
        with LOCK, sqlite3.connect(store_path('admin2/web.sqlite')) as db:
            cur = db.execute(sql)
            rows = cur.fetchall()
            if cur.description is None:
                return 'SUCCESS'
            head = '\t'.join(c[0] for c in cur.description)
            return '\r\n'.join([head] + ['\t'.join('' if v is None else str(v) for v in r) for r in rows])
    except (sqlite3.Error, ValueError) as e:
        sys.stderr.write('web_exec_sql: %s\n' % e)
        return 'FAIL - SQL'


def mod_date(path, text):
    """A record's change date: its #MODDATETIME field, else the file's time."""
    return record_field(text, 'MODDATETIME') or stamp(path)


def help_get_info():
    """helpdb/csds_get_info.php: "LastId;ProgramId,UniqueId,DataType,ModDateTime,DoneFlag;..."."""
    recs = records('helpdb')
    out = [str(recs[-1][0] if recs else 0)]
    for i, p in recs:
        t = read(os.path.relpath(p, STORE))
        out.append('%s,%d,%s,%s,%s' % (record_field(t, 'PROGRAMID') or '0', i, record_field(t, 'DATATYPE') or '0',
                                       mod_date(p, t), record_field(t, 'DONEFLAG') or '0'))
    return ';'.join(out) + ';'


def help_write(uid, fields, blob):
    body = ['#BEGIN#'] + ['#%s:%s#' % (k, v) for k, v in fields] + ['#B1#'] + blob.splitlines() + ['#B2#', '#END#']
    p = store_path('helpdb/records/%d.txt' % uid)
    os.makedirs(os.path.dirname(p), exist_ok=True)
    with open(p, 'w', encoding='utf-8') as f:
        f.write('\n'.join(body) + '\n')


def help_new_id(q):
    """new_unique_id.php: reserves the next id with an empty record of the program."""
    with LOCK:
        ids = [i for i, _ in records('helpdb')]
        new = (ids[-1] if ids else 0) + 1
        help_write(new, [('TITLE', ''), ('UNIQUEID', new), ('PROGRAMID', q.get('ProgramId', '0')), ('DATATYPE', 1), ('DONEFLAG', 0),
                         ('MODDATETIME', datetime.datetime.now().strftime('%Y-%m-%d %H:%M:%S'))], '')
    return str(new)


def help_after_upload(q):
    """update_after_upload.php: the uploaded Help<id>.blob and Help<id>.param become record <id>."""
    uid = int(q.get('UniqueId', '0') or 0)
    blob, param = read('helpdb/uploads/Help%d.blob' % uid), read('helpdb/uploads/Help%d.param' % uid)
    if uid <= 0 or blob is None or param is None:
        return 'FAIL - NOT UPLOADED'
    f = dict(l.split('=', 1) for l in param.splitlines() if '=' in l)
    blob = blob.replace("\\'", "'")
    with LOCK:
        help_write(uid, [('TITLE', f.get('Title', '').replace("\\'", "'")), ('UNIQUEID', uid), ('PROGRAMID', f.get('ProgramId', '0')),
                         ('DATATYPE', f.get('DataType', '1')), ('IMAGEWIDTH', f.get('ImageWidth', '0')),
                         ('IMAGEHEIGHT', f.get('ImageHeight', '0')), ('DONEFLAG', f.get('DoneFlag', '0')),
                         ('MODDATETIME', f.get('ModDateTime', ''))], blob)
    return 'SUCCESS %d' % uid


def help_blob(text):
    m = re.search(r'#B1#\r?\n(.*?)\r?\n?#B2#', text, re.S)
    return m.group(1) if m else ''


def faq_sec_and_cat():
    """faqdb/csds_get_sec_and_cat.php: the sections and categories as INSERT lines ending in #EOL#.
    faqdb/sections.txt holds "SectionId<TAB>Name<TAB>SortOrder", faqdb/categories.txt
    "CategoryId<TAB>SectionId<TAB>Name<TAB>SortOrder"; an id a record names and no file lists is
    given its number as name."""
    def rows(name, width):
        out = []
        for line in (read('faqdb/' + name, '') or '').splitlines():
            f = [x.strip() for x in line.split('\t')]
            if f[0].isdigit():
                out.append((f + [''] * width)[:width])
        return out
    sq = lambda v: "'" + v.replace("'", "''") + "'"
    num = lambda v: str(int(v)) if v.strip().lstrip('-').isdigit() else '0'
    secs, cats = rows('sections.txt', 3), rows('categories.txt', 4)
    for _, p in records('faqdb'):
        t = read(os.path.relpath(p, STORE))
        s, c = record_field(t, 'SECTIONID'), record_field(t, 'CATEGORYID')
        if s.isdigit() and s not in [r[0] for r in secs]:
            secs.append([s, 'Section ' + s, s])
        if c.isdigit() and c not in [r[0] for r in cats]:
            cats.append([c, s if s.isdigit() else '0', 'Category ' + c, c])
    lines = ['INSERT INTO FaqSection (SectionId, SectionName, SortOrder) VALUES (%s, %s, %s)' % (num(r[0]), sq(r[1]), num(r[2])) for r in secs]
    lines += ['INSERT INTO FaqCategory (CategoryId, SectionId, CategoryName, SortOrder) VALUES (%s, %s, %s, %s)'
              % (num(r[0]), num(r[1]), sq(r[2]), num(r[3])) for r in cats]
    return ''.join(l + '#EOL#' for l in lines)


def cuesheets():
    """The square cue sheets of the web site: recorddb/cuesheets/<id>.txt, each the page
    csds_get_cuesheet.php gives ("Field=Value" lines, then "#TEXT#" and the cue sheet)."""
    d = store_path('recorddb/cuesheets')
    ids = sorted(int(n[:-4]) for n in os.listdir(d) if re.fullmatch(r'\d+\.txt', n)) if os.path.isdir(d) else []
    return [(i, os.path.join(d, '%d.txt' % i)) for i in ids]


def cuesheet_field(text, name):
    head = text.split('#TEXT#', 1)[0]
    m = re.search(r'^\s*' + name + r'\s*=(.*)$', head, re.M | re.I)
    return m.group(1).strip() if m else ''


def clip_pathnames(q):
    """pelsaza_get_clip_pathnames.php: the RecordList row of a label and number in admin2/web.sqlite
    (the table the clip upload updates through web SQL)."""
    try:
        with LOCK, sqlite3.connect(store_path('admin2/web.sqlite')) as db:
            r = db.execute('SELECT RecordId, ClipPathname1, ClipPathname2 FROM RecordList WHERE LabelId = ? AND Number = ?',
                           (int(q.get('LabelId', '0') or 0), q.get('Number', ''))).fetchone()
    except sqlite3.Error as e:
        sys.stderr.write('clip_pathnames: %s\n' % e)
        r = None
    if r is None:
        return ''
    return '<RecordId>%s</RecordId><ClipPathname1>%s</ClipPathname1><ClipPathname2>%s</ClipPathname2>' % tuple('' if v is None else v for v in r)


def php(rel, q):
    """Answers a PHP page from what the store holds; None when the page is unknown."""
    d, page = os.path.split(rel)
    app = d or page.split('_')[0]
    qid = lambda k: int(q.get(k, '0') or 0) if (q.get(k, '0') or '0').isdigit() else 0
    if app == 'helpdb':
        if page == 'csds_get_info.php':
            return help_get_info()
        if page == 'new_unique_id.php':
            return help_new_id(q)
        if page == 'delete_unique_id.php':
            p = store_path('helpdb/records/%d.txt' % qid('UniqueId'))
            if not os.path.isfile(p):
                return 'FAIL - NOT FOUND'
            os.remove(p)
            return 'SUCCESS'
        if page == 'update_after_upload.php':
            return help_after_upload(q)
    if app == 'faqdb' and page == 'csds_get_sec_and_cat.php':
        return faq_sec_and_cat()
    if page == 'csds_get_cuesheet_info.php':
        out = []
        for i, p in cuesheets():
            out.append('%d,%s' % (i, cuesheet_field(read(os.path.relpath(p, STORE)), 'Modified') or stamp(p)))
        return ';'.join([str(len(out))] + out) + ';'
    if page == 'csds_get_cuesheet.php':
        return read('recorddb/cuesheets/%d.txt' % qid('RecordId'), 'FAIL - NOT FOUND')
    if page == 'cuesheet_viewsingle.php':
        t = read('recorddb/cuesheets/%d.txt' % qid('RecordId'))
        return ('<html><body><h1>%s</h1><pre>%s</pre></body></html>' % (html.escape(cuesheet_field(t, 'Title')), html.escape(t.split('#TEXT#', 1)[-1]))
                if t else 'FAIL - NOT FOUND')
    if page == 'pelsaza_get_clip_filename_list.php':
        clips_dir = store_path('recorddb/clips')
        names = sorted(os.listdir(clips_dir)) if os.path.isdir(clips_dir) else []
        return ''.join('%s, %s;\n' % (n, stamp(os.path.join(clips_dir, n))) for n in names)
    if page == 'pelsaza_get_clip_pathnames.php':
        return clip_pathnames(q)
    if page.endswith('get_info.php'):
        recs = records(app)
        if page.startswith('ideas_'):
            return ';'.join([str(len(recs))] + [str(i) for i, _ in recs]) + ';'
        return ';'.join([str(recs[-1][0] if recs else 0)] + ['%d,%s' % (i, mod_date(p, read(os.path.relpath(p, STORE)))) for i, p in recs]) + ';'
    if 'get_record' in page or page == 'csds_update_item.php':
        ids = [v for k, v in q.items() if k.lower().endswith('id')]
        t = read('%s/records/%s.txt' % (app, int(ids[0]))) if ids and ids[0].isdigit() else None
        if t is None:
            return 'FAIL - NOT FOUND'
        return t if page.startswith('ideas_') else '===' + '<crlf>'.join(t.splitlines())
    if page == 'viewsingle.php' and d == 'choreodb':
        t = read('choreodb/records/%d.txt' % int(q.get('RecordId', '0') or 0))
        return '<html><body><pre>%s</pre></body></html>' % html.escape('\n'.join(record_lines(t))) if t else 'FAIL - NOT FOUND'
    if page == 'viewsingle.php' and d == 'callerdb':
        who = contacts().get(int(q.get('RecordId', '0') or 0))
        return '<html><body>Caller and Cuer Database -- %s</body></html>' % (who[1] if who else '')
    if page == 'csds_upload.php':
        return choreo_upload(q)
    if page == 'makeseqdatabase2.php':
        return make_seq_database(q)
    if page == 'admin_update_files.php':
        return 'Administrator files updated: %d records in choreodb' % len(records('choreodb'))
    if page.endswith('update_user_and_version.php'):
        with LOCK, open(store_path('csds2/user_versions.txt'), 'a') as f:
            f.write('%s\t%s\t%s\n' % (datetime.datetime.now().isoformat(' ', 'seconds'), q.get('UserId', ''), q.get('Version', '')))
        return 'SUCCESS'
    return None


def help_page(rel):
    """helpdb pages of the help site: uid/<id> (an item as HTML) and image/<id> (an image item)."""
    m = re.fullmatch(r'(uid|image)/(\d+)', rel)
    t = read('helpdb/records/%s.txt' % m.group(2)) if m else None
    if t is None:
        return None
    if m.group(1) == 'image':
        return base64.b64decode(help_blob(t)), 'image/' + {'2': 'jpeg', '3': 'gif', '4': 'png', '5': 'bmp', '6': 'x-icon'}.get(record_field(t, 'DATATYPE'), 'png')
    return '<html><head><title>%s</title></head><body>%s</body></html>' % (html.escape(record_field(t, 'TITLE')), help_blob(t)), 'text/html; charset=utf-8'


class Handler(BaseHTTPRequestHandler):
    def rel(self):
        parts = unquote(urlsplit(self.path).path).strip('/').split('/', 1)
        return parts[1] if len(parts) > 1 else ''

    def reply(self, code, body, ctype='text/plain; charset=utf-8'):
        data = body.encode('utf-8') if isinstance(body, str) else body
        self.send_response(code)
        self.send_header('Content-Type', ctype)
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def do_GET(self):
        try:
            rel = self.rel()
            q = {k: v[0] for k, v in parse_qs(urlsplit(self.path).query).items()}
            if os.path.basename(rel).lower() == 'userinfo.mdb':
                return self.reply(403, 'Forbidden')
            if rel == '':
                return self.reply(200, 'CSDS web stand-in\n')
            body = php(rel, q) if rel.endswith('.php') else None
            if body is not None:
                return self.reply(200, body)
            page = help_page(rel)
            if page is not None:
                return self.reply(200, *page)
            # Any other page, .php or not, is a store file served as is.
            p = store_path(rel)
            if not os.path.isfile(p):
                return self.reply(404, 'Not Found')
            with open(p, 'rb') as f:
                self.reply(200, f.read(), 'text/html; charset=utf-8' if re.search(r'\.(html?|php)$', rel, re.I) else 'application/octet-stream')
        except PermissionError:
            self.reply(403, 'Forbidden')

    def do_POST(self):
        try:
            rel = self.rel()
            form = cgi.FieldStorage(fp=self.rfile, headers=self.headers, environ={'REQUEST_METHOD': 'POST'})
            page = os.path.basename(rel)
            if page == 'web_exec_sql.php':
                return self.reply(200, web_exec_sql({k: form.getfirst(k, '') for k in form.keys()}))
            if 'file' in form and form['file'].filename:
                name = os.path.basename(form['file'].filename.replace('\\', '/'))
                if name.lower() == 'userinfo.mdb':
                    return self.reply(403, 'Forbidden')
                d = UPLOAD_DIRS.get(page, os.path.join(os.path.dirname(rel), 'uploads'))
                p = store_path(os.path.join(d, name))
                os.makedirs(os.path.dirname(p), exist_ok=True)
                with LOCK, open(p, 'wb') as f:
                    f.write(form['file'].file.read())
                return self.reply(200, 'SUCCESS')
            self.reply(404, 'Not Found')
        except PermissionError:
            self.reply(403, 'Forbidden')


def ftp():
    """FTP (clsFtpUploadWithProgressBar) goes to Debian's pyftpdlib, rooted at STORE/ftp."""
    try:
        from pyftpdlib.authorizers import DummyAuthorizer
        from pyftpdlib.handlers import FTPHandler
        from pyftpdlib.servers import FTPServer
    except ImportError:
        return
    auth, root = DummyAuthorizer(), store_path('ftp')
    os.makedirs(root, exist_ok=True)
    for line in (read('ftpusers.txt', '') or '').splitlines():
        f = line.split('\t')
        if len(f) == 2:
            auth.add_user(f[0], f[1], root, perm='elradfmw')
    FTPHandler.authorizer = auth
    threading.Thread(target=FTPServer(('127.0.0.1', PORT + 1), FTPHandler).serve_forever, daemon=True).start()


if __name__ == '__main__':
    os.makedirs(store_path('csds2'), exist_ok=True)
    ftp()
    ThreadingHTTPServer(('127.0.0.1', PORT), Handler).serve_forever()
