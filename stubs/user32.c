/* Stand-in for Windows' user32.dll on X11: FindWindow and GetWindowRect as Module2 calls them.
   Built into libuser32.so, which Mono loads for "user32.dll" when stubs/ is on LD_LIBRARY_PATH. */
#include <X11/Xlib.h>
#include <stdint.h>
#include <string.h>

typedef struct { int left, top, right, bottom; } RECT;

static Display *display(void)
{
    static Display *d;
    if (!d) d = XOpenDisplay(NULL);
    return d;
}

/* The first window below w, w included, whose name is title; 0 when there is none. */
static Window find(Display *d, Window w, const char *title)
{
    char *name = NULL;
    Window root, parent, *children = NULL, found = 0;
    unsigned int n = 0, i;
    if (XFetchName(d, w, &name) && name) {
        found = strcmp(name, title) == 0 ? w : 0;
        XFree(name);
        if (found) return found;
    }
    if (!XQueryTree(d, w, &root, &parent, &children, &n)) return 0;
    for (i = 0; i < n && !found; i++) found = find(d, children[i], title);
    if (children) XFree(children);
    return found;
}

intptr_t FindWindow(const char *class_name, const char *title)
{
    Display *d = display();
    (void)class_name;
    if (!d || !title) return 0;
    return (intptr_t)find(d, DefaultRootWindow(d), title);
}

int GetWindowRect(intptr_t hwnd, RECT *rect)
{
    Display *d = display();
    XWindowAttributes a;
    Window child;
    int x, y;
    if (!d || !hwnd || !XGetWindowAttributes(d, (Window)hwnd, &a)) return 0;
    XTranslateCoordinates(d, (Window)hwnd, a.root, 0, 0, &x, &y, &child);
    rect->left = x;
    rect->top = y;
    rect->right = x + a.width;
    rect->bottom = y + a.height;
    return 1;
}
