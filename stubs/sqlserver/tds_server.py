#!/usr/bin/env python3
"""Stand-in for SQL Server: a small TDS 7.4 server for PROTE's own queries.

It takes pre-login (without encryption) and the login, then SQL batches and sp_executesql RPC
calls, and hands the SQL to an in-memory sqlite3 database, which does the real work. T-SQL that
sqlite reads otherwise is translated first: + beside a string joins strings (NULL gives NULL),
N'' loses its N, and a string stored into a datetime column is read as SQL Server's default
language does (month/day/year).

    python3 tds_server.py --port 14330 schema.sql data.sql
"""
import argparse
import datetime
import re
import socketserver
import sqlite3
import struct
import threading

PACKET_SIZE = 4096
COLLATION = bytes([0x09, 0x04, 0xD0, 0x00, 0x34])  # Latin1 general, case-insensitive, code page 1252
TOKEN = re.compile(r"""\s+|--[^\n]*|N?'(?:[^']|'')*'|\[[^\]]*\]|"[^"]*"|[@\w.\[\]]+|\S""", re.UNICODE)


class SqlError(Exception):
    def __init__(self, message, number=50000):
        super().__init__(message)
        self.number = number


# --- T-SQL to sqlite -----------------------------------------------------------------------

def split_statements(sql):
    """Splits a batch at ';' and at lines that hold GO alone, outside literals and comments."""
    statements, current = [], []
    for token in TOKEN.findall(re.sub(r"(?im)^\s*GO\s*$", ";", sql)):
        if token == ";":
            statements.append("".join(current))
            current = []
        elif not token.startswith("--"):
            current.append(token)
    statements.append("".join(current))
    return [s.strip() for s in statements if s.strip()]


def translate(statement, text_columns):
    tokens = TOKEN.findall(statement)
    words = [i for i, t in enumerate(tokens) if not t.isspace()]

    def is_text(token):
        if token.startswith("'") or token.startswith("N'"):
            return True
        return token.split(".")[-1].strip("[]").lower() in text_columns

    for n, i in enumerate(words):
        if tokens[i].startswith("N'"):
            tokens[i] = tokens[i][1:]
        elif tokens[i] == "+" and 0 < n < len(words) - 1:
            if is_text(tokens[words[n - 1]]) or is_text(tokens[words[n + 1]]):
                tokens[i] = "||"
    return "".join(tokens)


def to_datetime(value):
    """Converts a value stored into a datetime column, as SQL Server us_english does."""
    if value is None:
        return None
    text = str(value).strip()
    formats = ("%Y-%m-%d %H:%M:%S.%f", "%Y-%m-%d %H:%M:%S", "%Y-%m-%dT%H:%M:%S", "%Y-%m-%d %H:%M", "%Y-%m-%d",
               "%Y%m%d", "%m/%d/%Y %H:%M:%S", "%m/%d/%Y %I:%M:%S %p", "%m/%d/%Y %H:%M", "%m/%d/%Y",
               "%m-%d-%Y", "%m.%d.%Y")
    for fmt in formats:
        try:
            return datetime.datetime.strptime(text, fmt).strftime("%Y-%m-%d %H:%M:%S")
        except ValueError:
            pass
    raise ValueError("Conversion failed when converting date and/or time from character string.")


class Database:
    def __init__(self):
        self.conn = sqlite3.connect(":memory:", check_same_thread=False, isolation_level=None)
        self.conn.create_function("tsql_datetime", 1, to_datetime)
        self.lock = threading.Lock()
        self.text_columns = set()

    def load(self, path):
        with open(path, encoding="utf-8-sig") as f:
            for _ in self.execute(f.read(), {}):
                pass

    def refresh_schema(self):
        """Notes the text columns, and makes each datetime column convert what is stored in it."""
        tables = [r[0] for r in self.conn.execute("SELECT name FROM sqlite_master WHERE type = 'table'")]
        for table in tables:
            for _, name, decl, *_ in self.conn.execute('PRAGMA table_info("%s")' % table):
                kind = column_kind(decl)
                if kind == "text":
                    self.text_columns.add(name.lower())
                elif kind == "datetime":
                    for event in ("INSERT", "UPDATE OF \"%s\"" % name):
                        self.conn.execute(
                            'CREATE TRIGGER IF NOT EXISTS "%s_%s_%s" AFTER %s ON "%s" BEGIN '
                            'UPDATE "%s" SET "%s" = tsql_datetime("%s") WHERE rowid = NEW.rowid; END'
                            % (table, name, event.split()[0], event, table, table, name, name))

    def execute(self, sql, params):
        """Runs each statement of a batch; yields (columns, rows, rowcount, verb) for each."""
        with self.lock:
            for statement in split_statements(sql):
                text = translate(statement, self.text_columns)
                verb = text.split(None, 1)[0].upper()
                try:
                    cursor = self.conn.execute(text, params)
                    rows = cursor.fetchall() if cursor.description else None
                    columns = self.describe(text, cursor, rows) if rows is not None else None
                except (sqlite3.Error, ValueError) as e:
                    raise SqlError(str(e))
                if verb == "CREATE":
                    self.refresh_schema()
                yield columns, rows, (len(rows) if rows is not None else cursor.rowcount), verb

    def describe(self, text, cursor, rows):
        """Types each result column from its declared type, found through a view of the query."""
        declared = []
        try:
            self.conn.execute("CREATE TEMP VIEW __describe AS " + re.sub(r"@\w+", "NULL", text))
            declared = [column_kind(r[2]) for r in self.conn.execute("PRAGMA table_info(__describe)")]
        except sqlite3.Error:
            pass
        finally:
            self.conn.execute("DROP VIEW IF EXISTS __describe")
        columns = []
        for i, d in enumerate(cursor.description):
            kind = declared[i] if i < len(declared) else None
            if not kind:
                value = next((r[i] for r in rows if r[i] is not None), None)
                kind = {int: "int", float: "float", bytes: "binary"}.get(type(value), "text")
            columns.append((d[0], kind))
        return columns


def column_kind(decl):
    decl = (decl or "").upper()
    if "BIGINT" in decl:
        return "bigint"
    if "INT" in decl:
        return "int"
    if "BIT" in decl:
        return "bit"
    if "DATE" in decl or "TIME" in decl:
        return "datetime"
    if any(k in decl for k in ("CHAR", "TEXT", "CLOB")):
        return "text"
    if any(k in decl for k in ("FLOAT", "REAL", "DOUBLE", "DECIMAL", "NUMERIC", "MONEY")):
        return "float"
    return None


# --- TDS encoding --------------------------------------------------------------------------

def b_varchar(text):
    data = text.encode("utf-16-le")
    return bytes([len(data) // 2]) + data


def us_varchar(text):
    data = text.encode("utf-16-le")
    return struct.pack("<H", len(data) // 2) + data


def env_change(kind, new, old):
    body = bytes([kind]) + new + old
    return b"\xE3" + struct.pack("<H", len(body)) + body


def done(token, status, command, count):
    return bytes([token]) + struct.pack("<HHQ", status, command, count)


def error_token(message, number, severity=16):
    body = (struct.pack("<iBB", number, 1, severity) + us_varchar(message) + b_varchar("PROTE-STANDIN")
            + b_varchar("") + struct.pack("<i", 1))
    return b"\xAA" + struct.pack("<H", len(body)) + body


TYPE_INFO = {
    "int": b"\x26\x04", "bigint": b"\x26\x08", "bit": b"\x68\x01", "float": b"\x6D\x08",
    "datetime": b"\x6F\x08", "text": b"\xE7" + struct.pack("<H", 8000) + COLLATION,
    "binary": b"\xA5" + struct.pack("<H", 8000),
}


def col_metadata(columns):
    out = b"\x81" + struct.pack("<H", len(columns))
    for name, kind in columns:
        out += struct.pack("<IH", 0, 0x0001) + TYPE_INFO[kind] + b_varchar(name)
    return out


def encode_value(kind, value):
    if value is None:
        return b"\xFF\xFF" if kind in ("text", "binary") else b"\x00"
    if kind in ("int", "bigint"):
        return (b"\x04" + struct.pack("<i", int(value))) if kind == "int" else (b"\x08" + struct.pack("<q", int(value)))
    if kind == "bit":
        return b"\x01" + bytes([1 if value else 0])
    if kind == "float":
        return b"\x08" + struct.pack("<d", float(value))
    if kind == "datetime":
        moment = datetime.datetime.strptime(to_datetime(value), "%Y-%m-%d %H:%M:%S")
        delta = moment - datetime.datetime(1900, 1, 1)
        ticks = round((delta.seconds + delta.microseconds / 1e6) * 300)
        return b"\x08" + struct.pack("<iI", delta.days, ticks)
    if kind == "binary":
        return struct.pack("<H", len(value)) + bytes(value)
    data = str(value).encode("utf-16-le")[:8000]
    return struct.pack("<H", len(data)) + data


def result_set(columns, rows):
    out = bytearray(col_metadata(columns))
    for row in rows:
        out += b"\xD1"
        for (_, kind), value in zip(columns, row):
            out += encode_value(kind, value)
    return bytes(out)


COMMANDS = {"SELECT": 0xC1, "INSERT": 0xC3, "DELETE": 0xC4, "UPDATE": 0xC5, "CREATE": 0xC6}


def run_batch(db, sql, params, in_proc):
    """Answers a batch with a result set and a DONE token for each statement."""
    out = bytearray()
    token = 0xFF if in_proc else 0xFD
    try:
        for columns, rows, count, verb in db.execute(sql, params):
            if columns is not None:
                out += result_set(columns, rows)
            counted = columns is not None or verb in ("INSERT", "UPDATE", "DELETE")
            out += done(token, 0x01 | (0x10 if counted else 0), COMMANDS.get(verb, 0), max(count, 0))
    except SqlError as e:
        out += error_token(str(e), e.number)
        out += done(token, 0x01 | 0x02, 0, 0)
    if in_proc:
        return bytes(out) + b"\x79" + struct.pack("<i", 0) + done(0xFE, 0, 0xE0, 0)
    return bytes(out) + done(0xFD, 0, 0, 0)


# --- TDS decoding --------------------------------------------------------------------------

class Reader:
    def __init__(self, data):
        self.data, self.pos = data, 0

    def take(self, n):
        chunk = self.data[self.pos:self.pos + n]
        if len(chunk) < n:
            raise SqlError("Incomplete RPC request.", 8009)
        self.pos += n
        return chunk

    def unpack(self, fmt):
        return struct.unpack(fmt, self.take(struct.calcsize(fmt)))[0]

    def plp(self):
        total = self.unpack("<Q")
        if total == 0xFFFFFFFFFFFFFFFF:
            return None
        data = b""
        while True:
            n = self.unpack("<I")
            if n == 0:
                return data
            data += self.take(n)


def skip_all_headers(r):
    total = struct.unpack("<I", r.data[r.pos:r.pos + 4])[0]
    if total >= 4 and total <= len(r.data) - r.pos:
        r.pos += total


def read_param_value(r):
    """Reads one RPC parameter's TYPE_INFO and value: the types that PROTE's SqlClient sends."""
    kind = r.unpack("<B")
    if kind in (0x26, 0x68, 0x6D):                         # INTN, BITN, FLTN
        r.unpack("<B")
        n = r.unpack("<B")
        if n == 0:
            return None
        raw = r.take(n)
        if kind == 0x6D:
            return struct.unpack("<d" if n == 8 else "<f", raw)[0]
        return int.from_bytes(raw, "little", signed=kind == 0x26)
    if kind in (0xE7, 0xEF, 0xA7, 0xAF):                   # NVARCHAR, NCHAR, VARCHAR, CHAR
        size = r.unpack("<H")
        r.take(5)
        raw = r.plp() if size == 0xFFFF else None
        if size != 0xFFFF:
            n = r.unpack("<H")
            raw = None if n == 0xFFFF else r.take(n)
        if raw is None:
            return None
        return raw.decode("utf-16-le") if kind in (0xE7, 0xEF) else raw.decode("cp1252")
    if kind in (0x63, 0x23):                               # NTEXT, TEXT
        r.unpack("<I")
        r.take(5)
        r.take(r.unpack("<B"))
        if r.unpack("<B") == 0:
            return None
        r.take(8)
        raw = r.take(r.unpack("<I"))
        return raw.decode("utf-16-le") if kind == 0x63 else raw.decode("cp1252")
    raise SqlError("Parameter type 0x%02X is not handled by this stand-in." % kind, 8016)


def parse_rpc(data):
    r = Reader(data)
    skip_all_headers(r)
    n = r.unpack("<H")
    if n == 0xFFFF:
        proc = {10: "sp_executesql"}.get(r.unpack("<H"), "")
    else:
        proc = r.take(n * 2).decode("utf-16-le")
    if proc.lower() != "sp_executesql":
        raise SqlError("Could not find stored procedure '%s'." % proc, 2812)
    r.unpack("<H")
    values = []
    while r.pos < len(data) and data[r.pos] not in (0x80, 0xFF, 0xFE):
        name = r.take(r.unpack("<B") * 2).decode("utf-16-le")
        r.unpack("<B")
        values.append((name, read_param_value(r)))
    sql = values[0][1]
    params = {name.lstrip("@"): value for name, value in values[2:]}
    return sql, params


def prelogin_response():
    options = [(0x00, struct.pack(">IH", 0x0F000000, 0)), (0x01, b"\x02"), (0x02, b"\x00"),
               (0x03, b""), (0x04, b"\x00")]
    offset = len(options) * 5 + 1
    head, body = b"", b""
    for token, value in options:
        head += struct.pack(">BHH", token, offset + len(body), len(value))
        body += value
    return head + b"\xFF" + body


def login_response(login):
    version = login[4:8][::-1] if len(login) >= 8 else b"\x74\x00\x00\x04"
    ack = b"\x01" + version + b_varchar("Microsoft SQL Server") + b"\x0F\x00\x07\xD0"
    return (env_change(1, b_varchar("PROTE"), b_varchar("master"))
            + env_change(7, bytes([5]) + COLLATION, b"\x00")
            + env_change(4, b_varchar(str(PACKET_SIZE)), b_varchar("4096"))
            + b"\xAD" + struct.pack("<H", len(ack)) + ack
            + done(0xFD, 0, 0, 0))


class Handler(socketserver.BaseRequestHandler):
    def read_message(self):
        data, kind = b"", None
        while True:
            header = self.recv_exact(8)
            if header is None:
                return None, None
            kind, status, length = header[0], header[1], struct.unpack(">H", header[2:4])[0]
            data += self.recv_exact(length - 8) or b""
            if status & 0x01:
                return kind, data

    def recv_exact(self, n):
        buf = b""
        while len(buf) < n:
            chunk = self.request.recv(n - len(buf))
            if not chunk:
                return None
            buf += chunk
        return buf

    def send_message(self, payload):
        size = PACKET_SIZE - 8
        chunks = [payload[i:i + size] for i in range(0, len(payload), size)] or [b""]
        for n, chunk in enumerate(chunks):
            status = 0x01 if n == len(chunks) - 1 else 0x00
            self.request.sendall(struct.pack(">BBHHBB", 0x04, status, len(chunk) + 8, 0, (n + 1) % 256, 0) + chunk)

    def handle(self):
        db = self.server.db
        while True:
            kind, data = self.read_message()
            if kind is None:
                return
            if kind == 0x12:
                self.send_message(prelogin_response())
            elif kind == 0x10:
                self.send_message(login_response(data))
            elif kind == 0x01:
                r = Reader(data)
                skip_all_headers(r)
                self.send_message(run_batch(db, data[r.pos:].decode("utf-16-le"), {}, False))
            elif kind == 0x03:
                try:
                    sql, params = parse_rpc(data)
                    self.send_message(run_batch(db, sql, params, True))
                except SqlError as e:
                    self.send_message(error_token(str(e), e.number) + done(0xFE, 0x02, 0xE0, 0))
            elif kind == 0x06:
                self.send_message(done(0xFD, 0x20, 0, 0))
            else:
                self.send_message(error_token("Unsupported TDS message type %d." % kind, 50000)
                                  + done(0xFD, 0x02, 0, 0))


class Server(socketserver.ThreadingTCPServer):
    allow_reuse_address = True
    daemon_threads = True


def main():
    parser = argparse.ArgumentParser(description="SQL Server stand-in for PROTE (TDS over sqlite3)")
    parser.add_argument("--port", type=int, default=14330)
    parser.add_argument("--host", default="localhost")
    parser.add_argument("sql_files", nargs="*", help=".sql files to run first, in order")
    args = parser.parse_args()
    db = Database()
    for path in args.sql_files:
        db.load(path)
    server = Server((args.host, args.port), Handler)
    server.db = db
    print("SQL Server stand-in listening on %s:%d" % (args.host, args.port), flush=True)
    server.serve_forever()


if __name__ == "__main__":
    main()
