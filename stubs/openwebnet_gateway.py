#!/usr/bin/env python3
"""Stand-in for the OpenWebNet-style home-automation gateway that 001_CalraViaBtCommLib talks to.

It listens on 127.0.0.1 at the port given on the command line (0 picks a free one; the port in use is
printed on the first line) and keeps a small state table of what it is told:
  - on connect it sends ACK; the session frame *99*0## (commands) or *99*1## (monitor) is answered with ACK;
  - *W*A*P##            sets what A of who W at where P: ACK, and the frame goes to every monitor session;
  - *#W*P##             asks the state of W at P: the frame *W*A*P## then ACK, or NACK if nothing was set;
  - *#W*P*#D*v1*v2##    writes dimension D of W at P: ACK, and *#W*P*D*v1*v2## goes to every monitor session;
  - *#W*P*D##           reads dimension D: *#W*P*D*v1*v2## then ACK, or NACK if it was never written;
  - anything else is answered with NACK.
Usage: python3 stubs/openwebnet_gateway.py [port]
"""
import re
import socket
import sys
import threading

ACK, NACK = "*#*1##", "*#*0##"
state, dims, monitors = {}, {}, []
lock = threading.Lock()


def push(frame):
    with lock:
        for m in list(monitors):
            try:
                m.sendall(frame.encode("ascii"))
            except OSError:
                monitors.remove(m)


def answer(frame):
    m = re.fullmatch(r"\*(\d+)\*(\d+)\*(\d+)##", frame)
    if m:
        who, what, where = m.groups()
        state[(who, where)] = what
        push(frame)
        return [ACK]
    m = re.fullmatch(r"\*#(\d+)\*(\d+)##", frame)
    if m:
        who, where = m.groups()
        if (who, where) not in state:
            return [NACK]
        return ["*%s*%s*%s##" % (who, state[(who, where)], where), ACK]
    m = re.fullmatch(r"\*#(\d+)\*(\d+)\*#(\d+)((?:\*\d+)+)##", frame)
    if m:
        who, where, dim, values = m.groups()
        dims[(who, where, dim)] = values
        push("*#%s*%s*%s%s##" % (who, where, dim, values))
        return [ACK]
    m = re.fullmatch(r"\*#(\d+)\*(\d*)\*(\d+)##", frame)
    if m:
        key = m.groups()
        if key not in dims:
            return [NACK]
        return ["*#%s*%s*%s%s##" % (key + (dims[key],)), ACK]
    return [NACK]


def session(conn):
    conn.sendall(ACK.encode("ascii"))
    buf, monitor = "", False
    while True:
        data = conn.recv(1024)
        if not data:
            break
        buf += data.decode("ascii")
        while "##" in buf:
            frame, buf = buf.split("##", 1)
            frame += "##"
            if frame in ("*99*0##", "*99*1##"):
                conn.sendall(ACK.encode("ascii"))
                if frame == "*99*1##":
                    monitor = True
                    with lock:
                        monitors.append(conn)
            elif not monitor:
                conn.sendall("".join(answer(frame)).encode("ascii"))
    with lock:
        if conn in monitors:
            monitors.remove(conn)
    conn.close()


def main():
    server = socket.socket(socket.AF_INET, socket.SOCK_STREAM)
    server.setsockopt(socket.SOL_SOCKET, socket.SO_REUSEADDR, 1)
    server.bind(("127.0.0.1", int(sys.argv[1]) if len(sys.argv) > 1 else 0))
    server.listen()
    print(server.getsockname()[1], flush=True)
    while True:
        conn, _ = server.accept()
        threading.Thread(target=session, args=(conn,), daemon=True).start()


if __name__ == "__main__":
    main()
