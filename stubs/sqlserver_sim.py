#!/usr/bin/env python3
"""Stand-in for the SQL Server that DUT and DUTMonitor attach their database file to. It speaks
the part of TDS 7.4 that the SqlClient of Mono uses (pre-login without encryption, login with
SQL authentication, SQL batches, sp_executesql RPC with BigInt, Int, SmallInt, DateTime, Float
and NVarChar parameters, result sets, row counts, errors) and runs the statements on an SQLite
file at the AttachDbFilename path that the client sends, creating the tables GOSNUM and VALUES
of DataSet1 when they are absent.

Usage: sqlserver_sim.py [--port 14330]   (listens on 127.0.0.1 only)
Connection string: Data Source=127.0.0.1,14330;AttachDbFilename={0};User ID=sa;Password=sa
"""
import argparse
import datetime
import re
import socket
import sqlite3
import struct
import threading

SCHEMA = {
    "GOSNUM": [("ID", "bigint"), ("_GOSNUM", "nvarchar"), ("_ID_DEVICE", "bigint")],
    "VALUES": [("ID", "bigint"), ("_GOSNUM", "bigint"), ("_DATE", "datetime"), ("_TEMP", "float"),
               ("_LEVEL", "float"), ("_DIST", "float"), ("_STATUS", "int"), ("_SPEED", "float"),
               ("_SLIV", "smallint"), ("_ZAPRAVKA", "smallint")],
}
CREATE = [
    "CREATE TABLE IF NOT EXISTS GOSNUM (ID INTEGER PRIMARY KEY AUTOINCREMENT, _GOSNUM TEXT, "
    "_ID_DEVICE INTEGER)",
    "CREATE TABLE IF NOT EXISTS [VALUES] (ID INTEGER PRIMARY KEY AUTOINCREMENT, _GOSNUM INTEGER, "
    "_DATE TEXT, _TEMP REAL, _LEVEL REAL, _DIST REAL, _STATUS INTEGER, _SPEED REAL, "
    "_SLIV INTEGER, _ZAPRAVKA INTEGER)",
]
EPOCH = datetime.datetime(1900, 1, 1)
COLLATION = bytes([0x09, 0x04, 0xD0, 0x00, 0x34])
CURCMD = {"SELECT": 0xC1, "INSERT": 0xC3, "DELETE": 0xC4, "UPDATE": 0xC5}
DATE_FORMAT = "%Y-%m-%d %H:%M:%S.%f"


def us(text):
    """B_VARCHAR: a length byte and UCS-2 text."""
    data = text.encode("utf-16-le")
    return bytes([len(data) // 2]) + data


class SqlError(Exception):
    pass


def translate(sql):
    """The T-SQL that the programs send, in SQLite's words."""
    sql = re.sub(r"DATEPART\s*\(\s*(?:YY|YEAR|YYYY)\s*,\s*([\w\[\]]+)\s*\)",
                 r"CAST(strftime('%Y', \1) AS INTEGER)", sql, flags=re.I)
    sql = re.sub(r"\bMONTH\s*\(\s*([\w\[\]]+)\s*\)", r"CAST(strftime('%m', \1) AS INTEGER)", sql,
                 flags=re.I)
    sql = re.sub(r"\bDAY\s*\(\s*([\w\[\]]+)\s*\)", r"CAST(strftime('%d', \1) AS INTEGER)", sql,
                 flags=re.I)
    return re.sub(r"\bSCOPE_IDENTITY\s*\(\s*\)", "last_insert_rowid()", sql, flags=re.I)


def split_statements(sql):
    out, cur, quoted = [], "", False
    for ch in sql:
        if ch == "'":
            quoted = not quoted
        if ch == ";" and not quoted:
            out.append(cur)
            cur = ""
        else:
            cur += ch
    out.append(cur)
    return [s.strip() for s in out if s.strip()]


class Reader:
    def __init__(self, data):
        self.data, self.pos = data, 0

    def take(self, n):
        chunk = self.data[self.pos:self.pos + n]
        self.pos += n
        return chunk

    def u8(self):
        return self.take(1)[0]

    def u16(self):
        return struct.unpack("<H", self.take(2))[0]

    def u32(self):
        return struct.unpack("<I", self.take(4))[0]


def read_param_value(r):
    """TYPE_INFO and value of one RPC parameter."""
    t = r.u8()
    if t in (0x26, 0x6D, 0x6F, 0x68):                    # INTN FLTN DATETIMN BITN
        r.u8()
        n = r.u8()
        if n == 0:
            return None
        raw = r.take(n)
        if t == 0x26:
            return int.from_bytes(raw, "little", signed=True)
        if t == 0x68:
            return raw[0]
        if t == 0x6D:
            return struct.unpack("<f" if n == 4 else "<d", raw)[0]
        if n == 4:
            days, minutes = struct.unpack("<HH", raw)
            return (EPOCH + datetime.timedelta(days=days, minutes=minutes)).strftime(DATE_FORMAT)
        days, ticks = struct.unpack("<iI", raw)
        value = EPOCH + datetime.timedelta(days=days, milliseconds=round(ticks * 10 / 3))
        return value.strftime(DATE_FORMAT)[:-3]
    if t in (0x30, 0x34, 0x38, 0x7F):                    # INT1 INT2 INT4 INT8
        n = {0x30: 1, 0x34: 2, 0x38: 4, 0x7F: 8}[t]
        return int.from_bytes(r.take(n), "little", signed=t != 0x30)
    if t in (0xE7, 0xA7, 0xEF, 0xAF):                    # NVARCHAR VARCHAR NCHAR CHAR
        maxlen = r.u16()
        r.take(5)
        wide = t in (0xE7, 0xEF)
        if maxlen == 0xFFFF:                             # PLP
            total = struct.unpack("<Q", r.take(8))[0]
            if total == 0xFFFFFFFFFFFFFFFF:
                return None
            raw = b""
            while True:
                n = r.u32()
                if n == 0:
                    break
                raw += r.take(n)
        else:
            n = r.u16()
            if n == 0xFFFF:
                return None
            raw = r.take(n)
        return raw.decode("utf-16-le" if wide else "latin-1")
    raise SqlError("unsupported parameter type 0x%02X" % t)


class Session:
    def __init__(self, sock):
        self.sock, self.db, self.packet_size = sock, None, 4096

    # -- transport -------------------------------------------------------------------------
    def recv_exact(self, n):
        buf = b""
        while len(buf) < n:
            chunk = self.sock.recv(n - len(buf))
            if not chunk:
                raise ConnectionError
            buf += chunk
        return buf

    def recv_message(self):
        data, kind = b"", None
        while True:
            head = self.recv_exact(8)
            kind, status, length = head[0], head[1], struct.unpack(">H", head[2:4])[0]
            data += self.recv_exact(length - 8)
            if status & 0x01:
                return kind, data

    def send(self, payload, kind=0x04):
        size = self.packet_size - 8
        chunks = [payload[i:i + size] for i in range(0, len(payload), size)] or [b""]
        for i, chunk in enumerate(chunks):
            last = i == len(chunks) - 1
            head = struct.pack(">BBHHBB", kind, 1 if last else 0, len(chunk) + 8, 0, i + 1, 0)
            self.sock.sendall(head + chunk)

    # -- tokens ----------------------------------------------------------------------------
    @staticmethod
    def done(token, status, curcmd, count):
        return struct.pack("<BHHQ", token, status, curcmd, count)

    @staticmethod
    def error(message):
        text = message.encode("utf-16-le")
        body = struct.pack("<IBB", 50000, 1, 16) + struct.pack("<H", len(text) // 2) + text + \
            us("sqlserver_sim") + us("") + struct.pack("<I", 1)
        return b"\xAA" + struct.pack("<H", len(body)) + body

    @staticmethod
    def column_type(table, name, values):
        for col, kind in SCHEMA.get(table, []):
            if col.lower() == name.lower():
                return kind
        sample = next((v for v in values if v is not None), None)
        if isinstance(sample, float):
            return "float"
        if isinstance(sample, str):
            return "nvarchar"
        return "int"

    @staticmethod
    def type_info(kind):
        return {"bigint": b"\x26\x08", "int": b"\x26\x04", "smallint": b"\x26\x02",
                "float": b"\x6D\x08", "datetime": b"\x6F\x08",
                "nvarchar": b"\xE7" + struct.pack("<H", 8000) + COLLATION}[kind]

    @staticmethod
    def encode_value(kind, value):
        if kind == "nvarchar":
            if value is None:
                return b"\xFF\xFF"
            data = str(value).encode("utf-16-le")
            return struct.pack("<H", len(data)) + data
        if value is None:
            return b"\x00"
        if kind == "float":
            return b"\x08" + struct.pack("<d", float(value))
        if kind == "datetime":
            value = datetime.datetime.fromisoformat(str(value))
            delta = value - EPOCH
            ticks = round((delta.seconds + delta.microseconds / 1e6) * 300)
            return b"\x08" + struct.pack("<iI", delta.days, ticks)
        n = {"bigint": 8, "int": 4, "smallint": 2}[kind]
        return bytes([n]) + int(value).to_bytes(n, "little", signed=True)

    def result_set(self, cursor, sql, rows):
        table = re.search(r"\bFROM\s+\[?(\w+)\]?", sql, re.I)
        table = table.group(1).upper() if table else ""
        names = [d[0] for d in cursor.description]
        kinds = [self.column_type(table, n, [r[i] for r in rows]) for i, n in enumerate(names)]
        out = b"\x81" + struct.pack("<H", len(names))
        for name, kind in zip(names, kinds):
            out += struct.pack("<IH", 0, 0x0001) + self.type_info(kind) + us(name)
        for row in rows:
            out += b"\xD1" + b"".join(self.encode_value(k, v) for k, v in zip(kinds, row))
        return out

    # -- work ------------------------------------------------------------------------------
    def execute(self, sql, params, done_token):
        """Tokens for each statement of sql, each ending with a DONE of done_token."""
        if self.db is None:
            raise SqlError("no database attached")
        out = b""
        statements = split_statements(sql)
        for i, statement in enumerate(statements):
            verb = statement.split(None, 1)[0].upper()
            more = 0x0001 if i < len(statements) - 1 else 0
            cursor = self.db.execute(translate(statement), params)
            if cursor.description:
                rows = cursor.fetchall()
                out += self.result_set(cursor, statement, rows)
                out += self.done(done_token, 0x0010 | more, CURCMD.get(verb, 0xC1), len(rows))
            else:
                count = max(cursor.rowcount, 0)
                out += self.done(done_token, 0x0010 | more, CURCMD.get(verb, 0), count)
        self.db.commit()
        return out or self.done(done_token, 0, 0, 0)

    def attach(self, path):
        path = path.replace("\\", "/")
        self.db = sqlite3.connect(path, timeout=10, check_same_thread=False)
        for statement in CREATE:
            self.db.execute(statement)
        self.db.commit()

    def prelogin(self):
        options = [(0x00, struct.pack(">IH", 0x0F0007D0, 0)), (0x01, b"\x02"),
                   (0x02, b"\x00"), (0x03, b""), (0x04, b"\x00")]
        offset = len(options) * 5 + 1
        head, body = b"", b""
        for token, value in options:
            head += struct.pack(">BHH", token, offset + len(body), len(value))
            body += value
        self.send(head + b"\xFF" + body)

    def login(self, data):
        self.packet_size = min(max(struct.unpack("<I", data[8:12])[0], 512), 32767)
        ib, cch = struct.unpack("<HH", data[82:86])
        path = data[ib:ib + cch * 2].decode("utf-16-le")
        try:
            self.attach(path)
        except sqlite3.Error as e:
            self.send(self.error("cannot attach %s: %s" % (path, e)) +
                      self.done(0xFD, 0x0002, 0, 0))
            return
        env = lambda t, new, old: b"\xE3" + struct.pack("<H", len(new) + len(old) + 1) + \
            bytes([t]) + new + old
        out = env(1, us("registrator"), us("master"))
        out += env(7, bytes([len(COLLATION)]) + COLLATION, b"\x00")
        out += env(4, us(str(self.packet_size)), us("4096"))
        prog = us("sqlserver_sim")
        body = b"\x01" + struct.pack(">I", 0x74000004) + prog + bytes([15, 0, 0x07, 0xD0])
        out += b"\xAD" + struct.pack("<H", len(body)) + body
        self.send(out + self.done(0xFD, 0, 0, 0))

    def batch(self, data):
        r = Reader(data)
        r.take(r.u32() - 4)                              # ALL_HEADERS
        sql = r.data[r.pos:].decode("utf-16-le")
        try:
            out = self.execute(sql, {}, 0xFD)
        except (sqlite3.Error, SqlError) as e:
            out = self.error(str(e)) + self.done(0xFD, 0x0002, 0, 0)
        self.send(out)

    def rpc(self, data):
        r = Reader(data)
        r.take(r.u32() - 4)
        n = r.u16()
        proc = r.u16() if n == 0xFFFF else r.take(n * 2).decode("utf-16-le")
        r.u16()                                          # option flags
        values = []
        while r.pos < len(r.data):
            name = r.take(r.u8() * 2).decode("utf-16-le")
            r.u8()                                       # status flags
            values.append((name, read_param_value(r)))
        try:
            if proc not in (10, "sp_executesql"):
                raise SqlError("unsupported procedure %s" % proc)
            sql = values[0][1]
            params = {name.lstrip("@"): value for name, value in values[2:]}
            out = self.execute(sql, params, 0xFF)
            out += b"\x79" + struct.pack("<i", 0) + self.done(0xFE, 0, 0, 0)
        except (sqlite3.Error, SqlError, IndexError) as e:
            out = self.error(str(e)) + self.done(0xFE, 0x0002, 0, 0)
        self.send(out)

    def run(self):
        try:
            while True:
                kind, data = self.recv_message()
                if kind == 0x12:
                    self.prelogin()
                elif kind == 0x10:
                    self.login(data)
                elif kind == 0x01:
                    self.batch(data)
                elif kind == 0x03:
                    self.rpc(data)
                elif kind == 0x06:
                    self.send(self.done(0xFD, 0x0020, 0, 0))
                else:
                    self.send(self.error("unsupported request %d" % kind) +
                              self.done(0xFD, 0x0002, 0, 0))
        except (ConnectionError, OSError):
            pass
        finally:
            if self.db is not None:
                self.db.close()
            self.sock.close()


def main():
    ap = argparse.ArgumentParser(description=__doc__.split("\n")[0])
    ap.add_argument("--port", type=int, default=14330)
    args = ap.parse_args()
    server = socket.socket(socket.AF_INET, socket.SOCK_STREAM)
    server.setsockopt(socket.SOL_SOCKET, socket.SO_REUSEADDR, 1)
    server.bind(("127.0.0.1", args.port))
    server.listen(16)
    print("listening on 127.0.0.1,%d" % args.port, flush=True)
    while True:
        sock, _ = server.accept()
        threading.Thread(target=Session(sock).run, daemon=True).start()


if __name__ == "__main__":
    try:
        main()
    except KeyboardInterrupt:
        pass
