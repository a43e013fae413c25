#!/usr/bin/env python3
"""Stand-in for the MINETRA launcher's named-pipe servers for headless options: CancelaNET's OPCIONCN086 (pipe
"cancelanetProc") and ValidaNET's CHKAUTO (pipe "ConnectionServer", messages "[PROGRESS]n" and "[ERROR]:text").

The launcher creates the pipe "cancelanetProc", starts CancelaNet with the option and reads the progress that
the option writes into the pipe as ASCII text ("ProgressPercent:n", or an error text), with no separator
between messages. Under Mono a NamedPipeClientStream("name") connects to the Unix domain socket
<temp dir>/CoreFxPipe_<name> (the temp dir is $TMPDIR, else /tmp), so this stand-in listens there and, when
a client closes the pipe, writes each message it sent on its own line to LOG (standard output for "-").

    python3 stubs/launcher/launcher.py LOG [PIPE_NAME] [--once]

With --once it ends after the first client; otherwise it serves clients until stopped.
"""
import os, re, socket, sys, tempfile

args = [a for a in sys.argv[1:] if a != "--once"]
log = args[0] if args else "-"
name = args[1] if len(args) > 1 else "cancelanetProc"
path = os.path.join(tempfile.gettempdir(), "CoreFxPipe_" + name)
if os.path.exists(path):
    os.unlink(path)
srv = socket.socket(socket.AF_UNIX, socket.SOCK_STREAM)
srv.bind(path)
srv.listen(1)
print("listening on " + path, file=sys.stderr, flush=True)
# A message is "ProgressPercent:n", "[PROGRESS]n" or any other text up to the next of those.
message = re.compile(r"ProgressPercent:\d+|\[PROGRESS\]\d+|(?:(?!ProgressPercent:|\[PROGRESS\]).)+", re.S)
try:
    while True:
        con, _ = srv.accept()
        data = b""
        with con:
            while chunk := con.recv(4096):
                data += chunk
        out = sys.stdout if log == "-" else open(log, "a", encoding="ascii", errors="replace")
        for m in message.findall(data.decode("ascii", "replace")):
            print(m, file=out, flush=True)
        if out is not sys.stdout:
            out.close()
        if "--once" in sys.argv:
            break
finally:
    srv.close()
    os.unlink(path)
