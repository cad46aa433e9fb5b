// Stand-in for the CAD host program (not the host itself): its title, the printer setup, the
// plot dialog (answered from CADHOST_INPUT) and the plot settings, all from the drawing's
// `set` lines (README lists the keys).
#include "cadhost.h"

#include <cstdlib>

API int CadGetTitleF(char *buf, int max) { return putb(buf, max, setting("title", "Stand-in host")); }

// The printer's name, its paper size and "colour" or "monochrome".
API int CadGetPrinterSetupF(const char *option, char *buf, int max) {
    std::string name = option ? option : "";
    if (name != "printername" && name != "papersize" && name != "colour")
        return fail(1000, "Unknown printer setup option " + name);
    return putb(buf, max, setting("plot." + name, name == "colour" ? "monochrome" : ""));
}

// The host's plot dialog: the user's next answer, OK (-1) or anything else as Cancel (-2).
API int CadPlotSetup() { return nextInput() == "OK" ? -1 : -2; }

API int CadGetPlotSettings(int *orient, int *length, int *width, int *dpi, int *colour) {
    *orient = setting("plot.orientation", "Portrait") == "Landscape" ? 2 : 1;  // PaperOrient
    *length = atoi(setting("plot.length", "0").c_str());
    *width = atoi(setting("plot.width", "0").c_str());
    *dpi = atoi(setting("plot.resolution", "0").c_str());
    *colour = setting("plot.colour") == "colour";
    return 1;
}
