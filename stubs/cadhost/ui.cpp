// Stand-in for the CAD host program (not the host itself): what the user does when a program
// asks for a point (GetArg, RubberBandArc; answers read from CADHOST_INPUT), the toolbars and
// buttons, the cursor, and the set window's title, dimension, zoom area and units. What a person
// would see is printed on standard output.
#include "cadhost.h"

#include <cstdarg>
#include <cstdio>
#include <cstdlib>
#include <sstream>
#include <unistd.h>

API int CadCurPrimitive(int llink, int olink, int plink);

void shown(const char *format, ...) {
    va_list args;
    va_start(args, format);
    vprintf(format, args);
    va_end(args);
    printf("\n");
    fflush(stdout);
}

// The host takes "\" in paths as the programs build them.
static std::string hostPath(std::string path) {
    for (auto &c : path)
        if (c == '\\') c = '/';
    return path;
}

// The answers in the order of their Snapped codes, 1 to 10.
static const char *answers[] = {"Mouse", "Enter", "Escape", "Backspace", "CtrlMouse", "ShiftMouse",
                                "CtrlShiftMouse", "CtrlEnter", "ShiftEnter", "CtrlShiftEnter"};

// The user's next answer: "<answer> [<x> <y> <z> [<layer> <object> <primitive> [<snap letter>]]]".
// A pick that names an item hits it when the prompt snaps (snapType not 0): the item becomes
// current and its snap letter is handed back.
static int answer(Vec *pos, char *snap, int max, int snapType) {
    std::string line = nextInput();
    shown("Input: %s", line.c_str());
    std::istringstream in(line);
    std::string word, t;
    std::vector<std::string> args;
    in >> word;
    while (in >> t) args.push_back(t);
    int code = 3;  // anything else the user does ends the prompt, as Escape does
    for (int i = 0; i < 10; i++)
        if (word == answers[i]) code = i + 1;
    Vec p{0, 0, 0};
    if (args.size() >= 3) p = {atof(args[0].c_str()), atof(args[1].c_str()), atof(args[2].c_str())};
    std::string letter = args.size() >= 7 ? args[6] : "";
    if (snapType != 0 && args.size() >= 6) {
        if (!CadCurPrimitive(atoi(args[3].c_str()), atoi(args[4].c_str()), atoi(args[5].c_str()))) return 0;
    } else letter = "";
    if (pos) *pos = p;
    putb(snap, max, letter);
    return code;
}

API int CadGetArgF(Vec *pos, char *snap, int max, const char *prompt, int snapType) {
    shown("Prompt: %s", prompt ? prompt : "");
    return answer(pos, snap, max, snapType);
}

API int CadRubberBandArcF(Vec *pos, char *snap, int max, const char *prompt, int snapType, const Vec *start,
                          int arcMode, const Vec *extra, double bulge) {
    shown("Prompt: %s", prompt ? prompt : "");
    shown("Rubber band arc (mode %d) from (%g, %g, %g), extra point (%g, %g, %g), bulge %g", arcMode,
          start->x, start->y, start->z, extra->x, extra->y, extra->z, bulge);
    return answer(pos, snap, max, snapType);
}

static Toolbar *toolbar(const char *name) {
    for (auto &t : M.toolbars)
        if (t.name == (name ? name : "")) return &t;
    return nullptr;
}

API int CadTBarCustomCreate(const char *name, int dock, const char *beside, int x, int y) {
    static const char *sides[] = {"top", "bottom", "left", "right"};
    if (!name || !*name) return fail(1101, "Invalid toolbar name");
    if (toolbar(name)) return fail(1102, std::string("Toolbar ") + name + " exists already");
    M.toolbars.push_back(Toolbar());
    M.toolbars.back().name = name;
    if (dock >= 0 && dock <= 3) shown("Toolbar \"%s\" docked at the %s%s%s", name, sides[dock],
                                      beside && *beside ? ", beside " : "", beside ? beside : "");
    else shown("Toolbar \"%s\" floating at %d, %d", name, x, y);
    return 1;
}

// The first event number after nEvent that no button uses.
API int CadGetFreeToolbarEvent(int nEvent) {
    for (int e = nEvent + 1;; e++) {
        bool used = false;
        for (auto &t : M.toolbars)
            for (auto &b : t.buttons) used = used || b.event == e;
        if (!used) return e;
    }
}

API int CadTBarInsertButtonFromFile(const char *name, int insertBefore, const char *tag, const char *cmdLine,
                                    int type, const char *toolTip, int userData, const char *bitmap) {
    Toolbar *t = toolbar(name);
    if (!t) return fail(1016, std::string("Can't find toolbar ") + (name ? name : ""));
    std::string path = hostPath(bitmap ? bitmap : "");
    if (access(path.c_str(), R_OK) != 0) return fail(1006, "Can't read bitmap " + path);
    Button b;
    b.tag = tag ? tag : "";
    b.cmdLine = cmdLine ? cmdLine : "";
    b.toolTip = toolTip ? toolTip : "";
    b.bitmap = path;
    b.type = type;
    b.event = userData;
    size_t at = insertBefore >= 0 && (size_t)insertBefore < t->buttons.size() ? insertBefore : t->buttons.size();
    t->buttons.insert(t->buttons.begin() + at, b);
    shown("Toolbar \"%s\" button %zu \"%s\" [%s] (event %d, bitmap %s) runs: %s", t->name.c_str(), at + 1,
          b.toolTip.c_str(), b.tag.c_str(), b.event, path.c_str(), b.cmdLine.c_str());
    return 1;
}

API int CadSetCursorFromFile(const char *file) {
    std::string path = hostPath(file ? file : "");
    if (path.empty()) { shown("Cursor: the default arrow"); return 1; }
    if (access(path.c_str(), R_OK) != 0) return fail(1006, "Can't read cursor " + path);
    shown("Cursor: %s", path.c_str());
    return 1;
}

// The set window's settings, from the drawing's "set" lines.
API int CadGetSetWndDimension() { return atoi(setting("dimension", "2").c_str()); }

// The set window's units: the name goes in the buffer, the decimal places are returned.
API int CadGetSetUnitsF(char *buf, int max) {
    Window *w = setWindow();
    if (!w) return fail(1162, "No current window", -1);
    putb(buf, max, w->units);
    return w->places;
}
