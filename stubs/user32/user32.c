/*
 * Stand-in for user32 (FindWindowA, RegisterWindowMessageA, PostMessageA, SendMessageA), which
 * this machine does not have. On its first call it loads Logger32.dll from the folder of this
 * library into the running Mono domain and calls Logger32.Logger32.Start; Start hands four
 * delegates back through Logger32Register, and the four entry points forward to them.
 * Build: gcc -shared -fPIC $(pkg-config --cflags mono-2) user32.c -o libuser32.so
 * (no Mono library is linked: the symbols come from the running mono).
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <libgen.h>
#include <limits.h>
#include <stdint.h>
#include <stdio.h>
#include <string.h>
#include <mono/jit/jit.h>
#include <mono/metadata/assembly.h>
#include <mono/metadata/debug-helpers.h>

typedef intptr_t (*find_fn)(const char *class_name, const char *window_name);
typedef int (*register_fn)(const char *name);
typedef intptr_t (*message_fn)(intptr_t hwnd, int msg, intptr_t wparam, intptr_t lparam);

static find_fn find_window;
static register_fn register_message;
static message_fn post_message, send_message;

void Logger32Register(find_fn find, register_fn reg, message_fn post, message_fn send)
{
    find_window = find;
    register_message = reg;
    post_message = post;
    send_message = send;
}

static void start(void)
{
    static int started;
    Dl_info self;
    char self_path[PATH_MAX], path[PATH_MAX];

    if (started)
        return;
    started = 1;
    dladdr((void *)start, &self);
    snprintf(self_path, sizeof self_path, "%s", self.dli_fname);
    snprintf(path, sizeof path, "%s/Logger32.dll", dirname(self_path));

    MonoAssembly *assembly = mono_domain_assembly_open(mono_domain_get(), path);
    if (!assembly) {
        fprintf(stderr, "user32 stand-in: cannot load %s\n", path);
        return;
    }
    MonoMethodDesc *desc = mono_method_desc_new("Logger32.Logger32:Start()", 1);
    MonoMethod *method = mono_method_desc_search_in_image(desc, mono_assembly_get_image(assembly));
    mono_method_desc_free(desc);
    mono_runtime_invoke(method, NULL, NULL, NULL);
}

intptr_t FindWindowA(const char *class_name, const char *window_name)
{
    start();
    return find_window ? find_window(class_name, window_name) : 0;
}

unsigned RegisterWindowMessageA(const char *name)
{
    start();
    return register_message ? register_message(name) : 0;
}

int PostMessageA(intptr_t hwnd, unsigned msg, intptr_t wparam, intptr_t lparam)
{
    start();
    return post_message ? post_message(hwnd, msg, wparam, lparam) != 0 : 0;
}

intptr_t SendMessageA(intptr_t hwnd, unsigned msg, intptr_t wparam, intptr_t lparam)
{
    start();
    return send_message ? send_message(hwnd, msg, wparam, lparam) : 0;
}
