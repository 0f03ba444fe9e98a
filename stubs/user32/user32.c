/* Stand-in for Windows' user32.dll, which this machine lacks: built as libuser32.so, it holds the
   four calls that src/modLogger32.vb declares, with matching C types. Each hands the call on to the
   function that the Logger32 stand-in (stubs/Logger32) registers with SetUser32; with none
   registered, FindWindowA finds nothing and the others do nothing. */
#include <stdint.h>

typedef intptr_t (*find_window)(const char *class_name, const char *window_name);
typedef int (*register_message)(const char *name);
typedef int (*post_message)(intptr_t hwnd, int msg, int wparam, intptr_t lparam);
typedef int (*send_message)(intptr_t hwnd, int msg, int wparam, const char *lparam);

static find_window find;
static register_message reg;
static post_message post;
static send_message send;

void SetUser32(find_window f, register_message r, post_message p, send_message s)
{
    find = f;
    reg = r;
    post = p;
    send = s;
}

intptr_t FindWindowA(const char *class_name, const char *window_name)
{
    return find ? find(class_name, window_name) : 0;
}

int RegisterWindowMessageA(const char *name)
{
    return reg ? reg(name) : 0;
}

int PostMessageA(intptr_t hwnd, int msg, int wparam, intptr_t lparam)
{
    return post ? post(hwnd, msg, wparam, lparam) : 0;
}

int SendMessageA(intptr_t hwnd, int msg, int wparam, const char *lparam)
{
    return send ? send(hwnd, msg, wparam, lparam) : 0;
}
