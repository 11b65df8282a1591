#!/usr/bin/python3
# Stand-in for the TARGET 3001! program. Library Loader talks to it through the clipboard:
#   $CF_TARGET_CAT_REQ  is answered with the component categories in categories.txt beside it
#                       ("$CAT <name>" and "$SUB <name> <id>" lines, CR LF between them);
#   $CF_TARGET_CXF ...  (a part handed over by processdownload) is kept in received/.
# It reads the clipboard through libX11 in this one process: a program started for every look
# would come and go several times a second, and a process that ends while Library Loader lists
# the running ones (Mono reads their names one by one) makes that listing fail. The answer is
# handed to xsel, which keeps the clipboard until the next copy.
import ctypes, os, subprocess, time

c_ulong, c_void_p = ctypes.c_ulong, ctypes.c_void_p
x11 = ctypes.cdll.LoadLibrary("libX11.so.6")
x11.XOpenDisplay.restype = c_void_p
x11.XOpenDisplay.argtypes = [ctypes.c_char_p]
x11.XDefaultRootWindow.restype = c_ulong
x11.XDefaultRootWindow.argtypes = [c_void_p]
x11.XCreateSimpleWindow.restype = c_ulong
x11.XCreateSimpleWindow.argtypes = [c_void_p, c_ulong] + [ctypes.c_int] * 2 + [ctypes.c_uint] * 3 + [c_ulong] * 2
x11.XInternAtom.restype = c_ulong
x11.XInternAtom.argtypes = [c_void_p, ctypes.c_char_p, ctypes.c_int]
x11.XConvertSelection.argtypes = [c_void_p] + [c_ulong] * 5
x11.XCheckTypedWindowEvent.argtypes = [c_void_p, c_ulong, ctypes.c_int, c_void_p]
x11.XGetWindowProperty.argtypes = [c_void_p, c_ulong, c_ulong, ctypes.c_long, ctypes.c_long, ctypes.c_int, c_ulong,
                                   ctypes.POINTER(c_ulong), ctypes.POINTER(ctypes.c_int), ctypes.POINTER(c_ulong),
                                   ctypes.POINTER(c_ulong), ctypes.POINTER(c_void_p)]
x11.XFree.argtypes = [c_void_p]
x11.XFlush.argtypes = [c_void_p]
SELECTION_NOTIFY = 31

display = x11.XOpenDisplay(None)
if not display:
    raise SystemExit("TarV20: no X display")
window = x11.XCreateSimpleWindow(display, x11.XDefaultRootWindow(display), 0, 0, 1, 1, 0, 0, 0)
clipboard, prop = (x11.XInternAtom(display, name, 0) for name in (b"CLIPBOARD", b"TARV20_CLIP"))
formats = [x11.XInternAtom(display, name, 0) for name in (b"UTF8_STRING", b"STRING")]


def read_clipboard():
    """The clipboard's text, or None when it holds none."""
    for target in formats:
        x11.XConvertSelection(display, clipboard, target, prop, window, 0)
        x11.XFlush(display)
        event = (ctypes.c_long * 24)()
        deadline = time.time() + 2
        while not x11.XCheckTypedWindowEvent(display, window, SELECTION_NOTIFY, event):
            if time.time() > deadline:
                return None
            time.sleep(0.01)
        if event[7] == 0:  # XSelectionEvent.property: None when the owner can't give this format
            continue
        kind, size, count, left, data = c_ulong(), ctypes.c_int(), c_ulong(), c_ulong(), c_void_p()
        x11.XGetWindowProperty(display, window, prop, 0, 1 << 22, 1, 0, ctypes.byref(kind), ctypes.byref(size),
                               ctypes.byref(count), ctypes.byref(left), ctypes.byref(data))
        if not data.value:
            return None
        text = ctypes.string_at(data.value, count.value).decode("utf-8", "replace")
        x11.XFree(data)
        return text
    return None


here = os.path.dirname(os.path.abspath(__file__))
os.makedirs(os.path.join(here, "received"), exist_ok=True)
last = None
while True:
    time.sleep(0.2)
    text = read_clipboard()
    if text is None or text == last:
        continue
    last = text
    if text == "$CF_TARGET_CAT_REQ":
        with open(os.path.join(here, "categories.txt")) as f:
            answer = "\r\n".join(line.rstrip("\n") for line in f) + "\r\n"
        subprocess.run(["xsel", "--clipboard", "--input"], input=answer.encode())
        last = answer
    elif text.startswith("$CF_TARGET_CXF"):
        with open(os.path.join(here, "received", "%d.cxf" % time.time_ns()), "w") as f:
            f.write(text + "\n")
