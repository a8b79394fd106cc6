#!/usr/bin/env python3
"""Stand-in for the RAO200 wireless analog-output module on its USB serial port.

Not the device: a plain replacement so that the program's own code can run each job here. Per
module it opens a pseudo-terminal, links COM<n> to it in --dir (Mono opens PortName "COM10" as
./COM10) and writes, into Mono's registry store (--registry, else MONO_REGISTRY_PATH), what the
module's USB serial driver leaves in the Windows registry when it is plugged in. It then answers
the module's ASCII protocol from a byte array of its memory: a request is "#FF" + command + CR, the
answer ">" + data + CR.
  RREG aaaa cccc         the hex of cccc bytes from byte address aaaa
  WREG aaaa cccc <hex>   stores those bytes, answers OK
  SVCR                   saves the configuration, answers OK
  RSTSYS                 answers OK, then reloads the saved configuration (as a reboot does)
Prints "ready" once the ports and registry entries are in place; on SIGTERM or SIGINT it removes
them again.
"""
import argparse, os, pty, select, shutil, signal, struct, sys, tty

MODEL, FIRMWARE, HARDWARE = b"RAO200", b"1.00", b"A1"
INPUTS, OUTPUTS, CHANNELS, CHANNEL_SIZE = 0x0100, 0x0140, 0x0180, 0x40
TYPE, MAX_IN, MIN_IN, MAX_OUT, MIN_OUT, BURNOUT, SIM, BYPASS, BURNOUT_EN = (
    0x01, 0x04, 0x08, 0x0C, 0x10, 0x14, 0x30, 0x34, 0x35)
# type (00 Volt, 01 mA), min in, max in, min out, max out, burn-out value, burn-out enable
DEFAULTS = [(1, 0, 100, 4, 20, 0, 1), (0, 0, 100, 0, 10, 50, 0),
            (1, 0, 100, 4, 20, 100, 1), (0, 0, 100, 0, 5, 25, 0)]
USB_KEY = ("system", "currentcontrolset", "enum", "usb", "vid_0000&pid_3210")
SERIALCOMM_KEY = ("hardware", "devicemap", "serialcomm")


def get_float(mem, addr):
    return struct.unpack_from("<f", mem, addr)[0]


def put_float(mem, addr, value):
    struct.pack_into("<f", mem, addr, value)


class Module:
    def __init__(self, index, com, inputs, identity_bytes):
        self.identity_bytes = identity_bytes
        self.key = "RAO200_%04d" % index
        self.com = "COM%d" % com
        self.mem = bytearray(0x400)
        serial = b"%08d" % (20260000 + index)
        for addr, size, text in ((0x00, 12, MODEL), (0x0C, 8, FIRMWARE), (0x14, 6, HARDWARE), (0x1A, 8, serial)):
            self.mem[addr:addr + size] = text.ljust(size, b"\0")
        for n, value in enumerate(inputs):
            put_float(self.mem, INPUTS + 4 * n, value)
        for n, (kind, min_in, max_in, min_out, max_out, burnout, enable) in enumerate(DEFAULTS):
            base = CHANNELS + CHANNEL_SIZE * n
            self.mem[base + TYPE] = kind
            for offset, value in ((MIN_IN, min_in), (MAX_IN, max_in), (MIN_OUT, min_out),
                                  (MAX_OUT, max_out), (BURNOUT, burnout)):
                put_float(self.mem, base + offset, value)
            self.mem[base + BURNOUT_EN] = enable
        self.saved = bytes(self.mem)
        self.master, self.slave = pty.openpty()
        tty.setraw(self.slave)
        self.pending = b""

    def compute_outputs(self):
        for n in range(4):
            base = CHANNELS + CHANNEL_SIZE * n
            x = get_float(self.mem, base + SIM) if self.mem[base + BYPASS] == 1 else get_float(self.mem, INPUTS + 4 * n)
            min_in, max_in = get_float(self.mem, base + MIN_IN), get_float(self.mem, base + MAX_IN)
            min_out, max_out = get_float(self.mem, base + MIN_OUT), get_float(self.mem, base + MAX_OUT)
            out = min_out if max_in == min_in else (max_out - min_out) / (max_in - min_in) * (x - min_in) + min_out
            put_float(self.mem, OUTPUTS + 4 * n, out)

    def answer(self, request):
        """The reply to one request without its CR, or None where the module would stay silent."""
        if not request.startswith("#FF"):
            return None
        command = request[3:]
        try:
            if command[:4] in ("RREG", "WREG"):
                addr, count = int(command[4:8], 16), int(command[8:12], 16)
            if command.startswith("RREG"):
                self.compute_outputs()
                if addr == 0:
                    count = min(count, self.identity_bytes)
                return bytes(self.mem[addr:addr + count]).hex().upper()
            if command.startswith("WREG"):
                data = bytes.fromhex(command[12:12 + 2 * count])
                if len(data) != count:
                    return None
                self.mem[addr:addr + count] = data
                return "OK"
        except ValueError:
            return None
        if command == "SVCR":
            self.saved = bytes(self.mem)
            return "OK"
        if command == "RSTSYS":
            return "OK"
        return None

    def serve(self):
        try:
            self.pending += os.read(self.master, 1024)
        except OSError:
            return
        while b"\r" in self.pending:
            line, self.pending = self.pending.split(b"\r", 1)
            request = line.decode("ascii", "replace")
            reply = self.answer(request)
            if reply is not None:
                os.write(self.master, (">" + reply + "\r").encode("ascii"))
            if request == "#FFRSTSYS":
                self.mem[:] = self.saved


def write_values(folder, values):
    os.makedirs(folder, exist_ok=True)
    items = "".join('<value name="%s"\ntype="string">%s</value>\n' % item for item in values)
    with open(os.path.join(folder, "values.xml"), "w") as f:
        f.write("<values>\n" + items + "</values>\n")


def main():
    parser = argparse.ArgumentParser(description=__doc__.splitlines()[0])
    parser.add_argument("--modules", type=int, default=1, help="how many modules (default 1)")
    parser.add_argument("--com", type=int, default=10, help="COM number of the first module (default 10)")
    parser.add_argument("--inputs", default="12.5,25,50,75", help="the four input values")
    parser.add_argument("--identity-bytes", type=int, default=0x40,
                        help="answer a read at address 0 (the identity) with at most this many bytes")
    parser.add_argument("--dir", default=".", help="folder for the COM<n> links (default: here)")
    parser.add_argument("--registry", default=os.environ.get("MONO_REGISTRY_PATH"), help="Mono's registry store")
    args = parser.parse_args()
    if not args.registry:
        parser.error("--registry or MONO_REGISTRY_PATH is needed")
    inputs = [float(v) for v in args.inputs.split(",")]
    modules = [Module(n + 1, args.com + n, inputs, args.identity_bytes) for n in range(args.modules)]

    machine = os.path.join(args.registry, "LocalMachine")
    usb = os.path.join(machine, *USB_KEY)
    shutil.rmtree(usb, ignore_errors=True)
    os.makedirs(usb)
    links = []
    for m in modules:
        write_values(os.path.join(usb, m.key.lower(), "device parameters"), [("PortName", m.com)])
        os.symlink(m.key.lower(), os.path.join(usb, m.key))
        link = os.path.join(args.dir, m.com)
        if os.path.lexists(link):
            os.remove(link)
        os.symlink(os.ttyname(m.slave), link)
        links.append(link)
    write_values(os.path.join(machine, *SERIALCOMM_KEY),
                 [("\\Device\\USBSER%03d" % k, m.com) for k, m in enumerate(modules)])

    def stop(*_):
        for link in links:
            os.remove(link)
        shutil.rmtree(usb, ignore_errors=True)
        write_values(os.path.join(machine, *SERIALCOMM_KEY), [])
        sys.exit(0)
    signal.signal(signal.SIGTERM, stop)
    signal.signal(signal.SIGINT, stop)
    print("ready", flush=True)

    by_fd = {m.master: m for m in modules}
    while True:
        if not by_fd:
            signal.pause()
            continue
        readable, _, _ = select.select(list(by_fd), [], [])
        for fd in readable:
            by_fd[fd].serve()


if __name__ == "__main__":
    main()
