#!/usr/bin/env python3
"""Stand-in for one Parallax Servo Controller board (a device that can't be had here).

It sits on the master side of a pseudo-terminal; the program opens the other side as its serial
port (stubs/with-psc links it as /dev/ttyUSBn). Like a board on its line it echoes every byte it
hears, and it takes the program's commands:
  "!SCVER?" CR            answers its 3-character version, only while the port is at its speed
  "!SCSBR0" / "!SCSBR1" CR switches to 2400 / 38400
  "!SCRSP" n CR           answers 3 bytes: channel n, then the high and low byte of its position
  "!SC" ch ramp lo hi CR  keeps that servo's position and ramp
It writes a line per command it takes to its log. When the program closes the port, what the
program left unread is dropped, as a real port does.
"""
import argparse
import ctypes
import os
import pty
import select
import struct
import termios
import time
import tty

SPEEDS = {termios.B2400: 2400, termios.B38400: 38400}
IN_OPEN, IN_CLOSE_WRITE, IN_CLOSE_NOWRITE = 0x20, 0x08, 0x10


class Board:
    def __init__(self, speed, version, log):
        self.speed = speed
        self.version = version
        self.log = log
        self.positions = {}
        # The board keeps a descriptor of the port's side too, to drop what the program left.
        self.master, self.slave = pty.openpty()
        tty.setraw(self.slave)
        self.slave_name = os.ttyname(self.slave)
        self.switching = False
        libc = ctypes.CDLL(None, use_errno=True)
        self.watch = libc.inotify_init1(os.O_NONBLOCK)
        libc.inotify_add_watch(self.watch, self.slave_name.encode(), IN_CLOSE_WRITE | IN_CLOSE_NOWRITE)

    def note(self, line):
        self.log.write(line + "\n")
        self.log.flush()

    def port_speed(self):
        return SPEEDS.get(termios.tcgetattr(self.master)[4])

    def drop_unread(self):
        """Drops what the board sent and the program did not read."""
        termios.tcflush(self.slave, termios.TCIFLUSH)

    def port_closes(self):
        try:
            events = os.read(self.watch, 4096)
        except BlockingIOError:
            return 0
        closes, i = 0, 0
        while i < len(events):
            _, _, _, length = struct.unpack_from("iIII", events, i)
            i += 16 + length
            closes += 1
        return closes

    def take(self, buf):
        """Takes every whole command at the front of buf; returns the answer and the rest."""
        answer = b""
        while True:
            start = buf.find(b"!SC")
            if start < 0:
                return answer, buf[-2:]
            buf = buf[start:]
            if len(buf) < 4:
                return answer, buf
            kind = buf[3:4]
            if kind in (b"V", b"S", b"R"):
                end = buf.find(b"\r")
                if end < 0:
                    return answer, buf
                command, buf = buf[3:end], buf[end + 1:]
                answer += self.command(command.decode("latin-1"))
            else:
                if len(buf) < 8:
                    return answer, buf
                channel, ramp, low, high = buf[3], buf[4], buf[5], buf[6]
                buf = buf[8:]
                self.positions[channel] = high * 256 + low
                self.note("move %d ramp %d position %d" % (channel, ramp, high * 256 + low))

    def command(self, command):
        if command == "VER?":
            if self.port_speed() == self.speed:
                self.note("version")
                return self.version.encode("latin-1")
        elif command in ("SBR0", "SBR1"):
            self.speed = 2400 if command == "SBR0" else 38400
            self.note("speed %d" % self.speed)
            self.switching = True
        elif command.startswith("RSP") and command[3:].isdigit():
            channel = int(command[3:])
            position = self.positions.get(channel, 0)
            self.note("report %d %d" % (channel, position))
            return bytes([channel & 0xFF, position >> 8, position & 0xFF])
        return b""

    def run(self):
        buf = b""
        poller = select.poll()
        poller.register(self.master, select.POLLIN)
        poller.register(self.watch, select.POLLIN)
        while True:
            ready = dict(poller.poll(1000))
            if self.port_closes():
                self.drop_unread()
                buf = b""
            if ready.get(self.master, 0) & select.POLLIN:
                try:
                    data = os.read(self.master, 4096)
                except OSError:
                    data = b""
                if data:
                    os.write(self.master, data)
                    self.switching = False
                    answer, buf = self.take(buf + data)
                    if answer:
                        os.write(self.master, answer)
                    if self.switching:
                        # The program reopens the port at the new speed right away; the echo it
                        # left at the old speed never reaches it there.
                        time.sleep(0.05)
                        self.drop_unread()


def main():
    parser = argparse.ArgumentParser(description=__doc__.splitlines()[0])
    parser.add_argument("--speed", type=int, default=2400, choices=(2400, 38400))
    parser.add_argument("--version", default="1.4")
    parser.add_argument("--log", required=True)
    parser.add_argument("--pty-file", required=True, help="where the port's name is written")
    args = parser.parse_args()
    with open(args.log, "a") as log:
        board = Board(args.speed, args.version, log)
        with open(args.pty_file + ".tmp", "w") as f:
            f.write(board.slave_name)
        os.rename(args.pty_file + ".tmp", args.pty_file)
        board.run()


if __name__ == "__main__":
    main()
