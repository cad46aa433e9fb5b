// Stand-in of the HTML Help viewer's entry point HtmlHelpA (hhctrl.ocx), not the viewer itself:
// there is no viewer here, so "opening" a topic writes the help file, the command and its data
// (the context id for HH_HELP_CONTEXT) as one line to standard output. Built as
// bin/libhhctrl.ocx.so, the name Mono tries for DllImport("hhctrl.ocx").
#include <cstdio>

extern "C" long long HtmlHelpA(int hwndCaller, const char* file, short command, int data)
{
    (void)hwndCaller;
    if (!file) return 0;        // no help file: nothing to open
    printf("HtmlHelp file=%s command=%d context=%d\n", file, command, data);
    fflush(stdout);
    return 1;
}
