// Stand-in for the CAD host program (not the host itself): the in-memory model that the
// stand-in libraries' sources share. See stubs/cadhost/README for the file formats.
#pragma once
#include <cstdint>
#include <cstdio>
#include <map>
#include <sstream>
#include <string>
#include <vector>

#define API extern "C" __attribute__((visibility("default")))

struct Vec { double x, y, z; };
struct Pt { Vec p; double bulge; };

struct Prim {
    int link = 0;
    std::string type = "LINE", style = "SOLID", text;
    int colour = 1;
    std::vector<Pt> pts;
};

struct Obj {
    int link = 0;
    std::string name, mnem;
    Vec hook{0, 0, 0};
    std::vector<std::pair<std::string, std::string>> attrs;
    std::vector<Prim> prims;
};

struct Layer {
    int link = 0;
    std::string name, label, type = "DRAWING";
    bool temp = false, owned = false;
    std::vector<Obj> objs;
    int parentLay = 0, parentObj = 0;  // an assembly's layer: the assembly object that holds it
    std::string folder;                // a new layer's folder in the project (its layer alias's)
};

struct Phase {
    int num = 0, layer = 0, status = 1, pen = 1;  // status: PhStat 1 Editable .. 4 Invisible
    std::string lstyle, cstyle, inc;
};

// A photo of a window (its name, or its file on the project system) placed in another window.
struct Photo {
    std::string source;
    double dest[4], src[4], rotation;  // extents as x1 y1 x2 y2
};

struct Window {
    std::string name;
    std::vector<Phase> phases;
    double view[4] = {0, 0, 0, 0};     // the view's extent x1 y1 x2 y2
    std::vector<Photo> photos;
    std::string file, units = "mm";    // file: its window file (.WND) on the project system
    int places = 2;
    double axesScale = 1;
    bool open = true;
};

// Bonus Tools' host pieces (edit.cpp, ui.cpp): toolbars and the undo markers' copies.
struct Button { std::string tag, cmdLine, toolTip, bitmap; int type = 1, event = 0; };
struct Toolbar { std::string name; std::vector<Button> buttons; };
struct Snapshot {
    std::vector<std::pair<std::string, std::string>> settings;
    std::vector<Window> windows;
    std::vector<Layer> layers;
    int curPhase, curLay, curObj, curPri;
};

struct Model {
    std::vector<std::pair<std::string, std::string>> settings;  // "set" lines, in order
    std::map<std::string, std::string> attrstyles;
    std::vector<Window> windows;
    std::vector<Layer> layers;
    int curWnd = 0, curPhase = 0;          // index of the set window (-1 none); current phase number
    int setLay = -1;                       // the set layer's link, -1 none
    std::vector<int> layScan;              // layer links left to visit
    int curLay = -1, curObj = -1, curPri = -1;  // current links, -1 none
    std::string editObj, editLine = "ALL", editText = "ALL", editMaterial = "ALL";
    std::vector<std::pair<int, int>> objScan;   // (layer, object) links left to visit
    std::vector<int> priScan;                   // primitive links left to visit
    int selectMode = 1;                         // SelectionMode: object 1, primitive 2
    std::vector<std::string> input;             // CADHOST_INPUT lines not yet used
    int conversations = 0;
    std::vector<std::pair<std::string, std::string>> prefs;  // preferences (prefs.cpp)
    size_t templateScan = 0;                    // next entry for GetPrefNextTemplate
    std::vector<Toolbar> toolbars;
    std::vector<Snapshot> undo;                 // undo markers, newest last
    std::vector<Prim> clipboard;
    Vec pen{0, 0, 0};                           // where MoveTo put the pen
    int drawLay = -1, drawObj = -1, drawPri = -1;  // the line BulgeTo goes on with, -1 none
};

extern Model M;

// Errors: every entry point that fails records one and returns its failure value.
int fail(int code, const std::string &text, int ret = 0);
// Out-strings: UTF-8 (max characters, room for max+1 bytes) and UTF-16 (2-byte units).
int putb(char *buf, int max, const std::string &s);
int putw(uint16_t *buf, int max, const std::string &s);
std::string fromw(const uint16_t *w);

std::string setting(const std::string &key, const std::string &dflt = "");
void setSetting(const std::string &key, const std::string &value);
std::string nextInput();  // the user's next answer; Escape once the lines run out

Window *setWindow();
Phase *phaseByNum(int num);
Layer *layerByLink(int link);
Obj *objByLink(Layer *lay, int link);
Layer *curLayer();
Obj *curObject();
Prim *curPrim();
bool globMatch(const std::string &pat, const std::string &name);

// Reads a drawing file into the model; its layers go to `layers` (a drawing file such as a BIF
// read into a list of its own). writeLayer writes one layer's lines of the same format.
void loadDrawing(const std::string &path, std::vector<Layer> &layers = M.layers);
void loadPrefs();  // the defaults, then CADHOST_PREFS
void setPref(const std::string &name, const std::string &value);
void saveDrawing(const std::string &path);
void writeLayer(FILE *f, const Layer &l);
// A window in the drawing file, or as a window file (.WND: `phase <layer link> <label>` lines
// that the file library reads, then the lines of readWindowLine); readWindowLine reads the lines
// the two share: the view, photos, and for the last phase status, pen, lstyle, cstyle and inc.
void writeWindow(FILE *f, const Window &w, bool wndFile);
bool readWindowLine(const std::string &key, std::istringstream &in, Window &w);
int phaseStatusFromName(const std::string &s);
std::string rest(std::istringstream &in);  // the rest of the line, leading spaces dropped

// What a person would see in the host: one line on standard output.
void shown(const char *format, ...);
