#!/usr/bin/env python3
"""Stand-in for the fuel-level sensor / recorder (and, optionally, its USB-1Wire or USI-2.4
converter) that DUT talks to over a serial line. It opens a pseudo-terminal pair, prints the
path of its terminal (DUT's PORT setting names that path) and answers the frames that
IOSerial.clComPort sends, from a register state that what the program writes changes:

    frame = 0x55, address, command, length, data..., checksum (low byte of the sum from the
    address to the last data byte); the reply carries the request's address and command.

Usage: sensor_sim.py [--type VHARD] [--proto N] [--address A] [--converter usb1wire|usi24]
                     [--link PATH]
"""
import argparse
import datetime
import math
import os
import select
import struct
import sys
import time
import tty

START = 0x55
BROADCAST = 255
CONVERTER = 51

# Integer settings, read with command 16 [register] and written with command 17 [register, int32].
INT_REGS = ["REGIMMAIN", "REGIMDOP", "SENSORCOUNT", "SENSORLEN", "SENSORLEN_ZAVOD", "ID_ZAVOD",
            "DELTAT", "TIZM", "WIRE1REZISTOR", "OUTINTERFACE", "ADRESS_OUT_DEVICE0",
            "ADRESS_OUT_DEVICE1", "ADRESS_OUT_DEVICE2", "DIAPPAZON_OUT_DATA", "CENTRONIX_MD",
            "CENTRONIX_OM", "CENTRONIX_MD_INTERVAL", "CENTRONIX_OM_INTERVAL", "F_OUT_MIN",
            "F_OUT_MAX", "ANALOG_DIAPAZON", "RS232_BAUDRATE", "RS232_PARITY", "R_PULL_UP",
            "TERMOCOUPLE", "V_PCB", "PROG_V", "ADRESSRADIO"]
READ_ONLY = {"SENSORLEN_ZAVOD", "ID_ZAVOD", "V_PCB", "PROG_V"}
# Float registers, command 19 [index, float32] writes and 18 [index] reads: 0..23 the six
# coefficients of each of the four channels, 24 the track coefficient, 25..28 the capacities.
FLOAT_REGS = 29
RECORD = struct.Struct("<6BfbBI")      # h, m, s, day, month, year-2000, level, temp, status, dist


def checksum(data):
    return sum(data) & 0xFF


def frame(address, cmd, data):
    body = bytes([address, cmd, len(data)]) + bytes(data)
    return bytes([START]) + body + bytes([checksum(body)])


class Sensor:
    def __init__(self, vhard, proto, address, converter):
        self.vhard, self.proto, self.address = vhard, proto, address
        self.converter = converter
        self.conv = {"interface": 1, "rezistor": 0, "radio": 0x1234}
        self.ints = dict.fromkeys(INT_REGS, 0)
        self.ints.update(SENSORLEN=500, SENSORLEN_ZAVOD=500, ID_ZAVOD=1000 + address, DELTAT=10,
                         TIZM=20, WIRE1REZISTOR=1, OUTINTERFACE=0, ADRESS_OUT_DEVICE0=2,
                         ADRESS_OUT_DEVICE1=3, ADRESS_OUT_DEVICE2=4, DIAPPAZON_OUT_DATA=4095,
                         CENTRONIX_MD_INTERVAL=5, CENTRONIX_OM_INTERVAL=1, F_OUT_MIN=500,
                         F_OUT_MAX=1500, RS232_BAUDRATE=5, V_PCB=3, PROG_V=proto, ADRESSRADIO=1)
        self.floats = [0.0] * FLOAT_REGS
        self.floats[4] = 0.1           # channel 0: volume = 0.1 * level
        self.floats[24] = 1.0
        self.floats[25] = 100.0
        self.clock = datetime.timedelta(0)
        self.track = None
        self.calibration = []
        self.started = time.time()
        day = datetime.datetime.now().replace(hour=0, minute=0, second=0, microsecond=0)
        self.records = []
        for d in (2, 1, 0):
            for h in range(0, 24, 2):
                t = day - datetime.timedelta(days=d) + datetime.timedelta(hours=h)
                level = 400 + 200 * math.sin((2 - d) * 12 + h / 2.0)
                self.records.append((t, level, 18 + h % 5, 1, (2 - d) * 240 + h * 10))

    def level(self, channel=0):
        t = time.time() - self.started
        return int(500 + 300 * math.sin(t / 15.0 + channel))

    def temp(self):
        return int(20 + 3 * math.sin((time.time() - self.started) / 40.0))

    def volume(self, channel, level):
        k = self.floats[channel * 6:channel * 6 + 6]
        return sum(k[i] * level ** (5 - i) for i in range(6))

    def stream_records(self):
        out = b""
        for ch in range(4):
            level = self.level(ch)
            tenths = max(0, min(int(round(self.volume(ch, level) * 10)), 0xFFFFFF))
            out += bytes([1]) + tenths.to_bytes(3, "little") + bytes(3) + \
                struct.pack("<hb", level, self.temp())
        return out

    def answer_converter(self, data):
        sub, arg = data[0], bytes(data[1:])
        kind = 1 if self.converter == "usb1wire" else 2
        if sub == 2:
            return bytes([kind])
        if sub == 4:
            return bytes([self.conv["interface"]])
        if sub == 8:
            return bytes([self.conv["rezistor"]])
        if sub == 6:
            return struct.pack("<H", self.conv["radio"])
        if sub == 1:
            self.conv["interface"] = arg[0] if arg else 1
            return b"\x01"
        if sub == 5:
            self.conv["rezistor"] = 1 if arg and arg[0] else 0
            return bytes([self.conv["rezistor"]])
        if sub == 3:
            self.conv["radio"] = struct.unpack("<H", arg[:2])[0]
            return b"\x01"
        return None

    def answer(self, cmd, data):
        """The reply data for a command, or None for no answer."""
        ok = b"\x01"
        if cmd == 2:
            return bytes([self.vhard, self.proto, self.address])
        if cmd in (25, 43, 53):
            return ok
        if cmd == 10:
            return struct.pack("<Bhb", 1, self.level(), self.temp())
        if cmd == 20:
            return self.stream_records()
        if cmd == 13:
            self.address = data[0]
            return bytes([self.address])
        if cmd == 16:
            return struct.pack("<i", self.ints[INT_REGS[data[0]]])
        if cmd == 17:
            name = INT_REGS[data[0]]
            if name in READ_ONLY:
                return None
            self.ints[name] = struct.unpack("<i", bytes(data[1:5]))[0]
            return ok
        if cmd == 18:
            return struct.pack("<f", self.floats[data[0]])
        if cmd == 19:
            self.floats[data[0]] = struct.unpack("<f", bytes(data[1:5]))[0]
            return ok
        if cmd == 71:
            self.ints["RS232_BAUDRATE"], self.ints["RS232_PARITY"] = data[0], data[1]
            return ok
        if cmd == 41:
            self.records = []
            return ok
        if cmd == 29:
            h, m, s, d, mo, y = data[:6]
            self.clock = datetime.datetime(2000 + y, mo, d, h, m, s) - datetime.datetime.now()
            return ok
        if cmd == 33:
            self.track = time.time()
            return ok
        if cmd == 35:
            return ok if self.track is not None else None
        if cmd == 37:
            distance = struct.unpack("<I", bytes(data[:4]))[0]
            pulses = max(1.0, (time.time() - (self.track or time.time())) * 10)
            self.floats[24] = distance / pulses
            self.track = None
            return ok
        if cmd == 26:
            return struct.pack("<f", self.floats[24])
        if cmd in (5, 7, 9, 11):
            self.calibration.append((cmd, bytes(data), self.level()))
            return ok
        if cmd == 15:
            self.ints["SENSORLEN"] = struct.unpack("<h", bytes(data[:2]))[0]
            return ok
        if cmd == 45:
            return struct.pack("<I", len(self.records))
        if cmd == 47:
            first, count = struct.unpack("<IB", bytes(data[:5]))
            out = b""
            for t, level, temp, status, dist in self.records[first:first + count]:
                out += RECORD.pack(t.hour, t.minute, t.second, t.day, t.month, t.year - 2000,
                                   level, temp, status, dist)
            return out
        return None

    def handle(self, address, cmd, data):
        if address == CONVERTER and cmd == 53 and self.converter:
            return self.answer_converter(data)
        if address not in (self.address, BROADCAST):
            return None
        try:
            return self.answer(cmd, data)
        except (IndexError, KeyError, struct.error, ValueError):
            return None

    def unsolicited(self):
        """What the output protocol sends by itself: OM 1 binary, OM 2 text."""
        om = self.ints["CENTRONIX_OM"]
        if om == 1:
            return frame(self.address, 20, self.stream_records())
        if om == 2:
            level = self.level()
            litre = self.volume(0, level)
            return ("$OM[1,%.1f,%d,%d][%d,%d]\r\n" % (litre, level, self.temp(), litre,
                                                      self.address)).encode()
        return b""


def parse(buf):
    """Whole frames taken from the front of buf: (address, cmd, data) each."""
    out = []
    while buf:
        if buf[0] != START:
            del buf[0]
            continue
        if len(buf) < 5 or len(buf) < buf[3] + 5:
            break
        f = bytes(buf[:buf[3] + 5])
        if checksum(f[1:-1]) != f[-1]:
            del buf[0]
            continue
        del buf[:len(f)]
        out.append((f[1], f[2], f[4:-1]))
    return out


def main():
    ap = argparse.ArgumentParser(description=__doc__.split("\n")[0])
    ap.add_argument("--type", type=int, default=5, help="VHARD byte 0..10 (5: recorder)")
    ap.add_argument("--proto", type=int, default=3)
    ap.add_argument("--address", type=int, default=1)
    ap.add_argument("--converter", choices=["usb1wire", "usi24"])
    ap.add_argument("--link", help="also make this path a link to the terminal")
    args = ap.parse_args()
    sensor = Sensor(args.type, args.proto, args.address, args.converter)
    master, slave = os.openpty()
    tty.setraw(slave)
    path = os.ttyname(slave)
    if args.link:
        if os.path.lexists(args.link):
            os.remove(args.link)
        os.symlink(path, args.link)
    print(path, flush=True)
    buf = bytearray()
    next_out = time.time()
    while True:
        ready, _, _ = select.select([master], [], [], 0.05)
        if ready:
            buf += os.read(master, 4096)
            for address, cmd, data in parse(buf):
                reply = sensor.handle(address, cmd, data)
                if reply is not None:
                    os.write(master, frame(address, cmd, reply))
        if time.time() >= next_out:
            next_out = time.time() + max(1, sensor.ints["CENTRONIX_OM_INTERVAL"])
            out = sensor.unsolicited()
            if out:
                os.write(master, out)


if __name__ == "__main__":
    try:
        main()
    except KeyboardInterrupt:
        sys.exit(0)
