/* Stand-in for the user32 and kernel32 calls of LookupMaster and SummaryFT8Mini. It only hands each
 * call to WinApi.Calls.Dispatch in WinApi.exe, which lies beside this library and gives the calls
 * their Windows meaning. Loaded as libuser32.so through LD_LIBRARY_PATH, and through LD_PRELOAD for
 * kernel32, which Mono looks up in the process itself. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdint.h>
#include <string.h>
#include <mono/jit/jit.h>
#include <mono/metadata/assembly.h>
#include <mono/metadata/debug-helpers.h>

static MonoMethod *dispatch;

static int64_t forward(const char *name, int64_t a, int64_t b, int64_t c, int64_t d)
{
    if (!dispatch) {
        Dl_info info;
        char path[4096];
        dladdr((void *)forward, &info);
        strncpy(path, info.dli_fname, sizeof path - 16);
        path[sizeof path - 16] = 0;
        char *slash = strrchr(path, '/');
        strcpy(slash ? slash + 1 : path, "WinApi.exe");
        MonoAssembly *assembly = mono_domain_assembly_open(mono_domain_get(), path);
        MonoClass *calls = mono_class_from_name(mono_assembly_get_image(assembly), "WinApi", "Calls");
        dispatch = mono_class_get_method_from_name(calls, "Dispatch", 5);
    }
    void *args[] = { mono_string_new(mono_domain_get(), name), &a, &b, &c, &d };
    return *(int64_t *)mono_object_unbox(mono_runtime_invoke(dispatch, NULL, args, NULL));
}

int64_t FindWindow(const char *cls, const char *title)
{
    return forward("FindWindow", (intptr_t)cls, (intptr_t)title, 0, 0);
}

int32_t RegisterWindowMessage(const char *name)
{
    return (int32_t)forward("RegisterWindowMessage", (intptr_t)name, 0, 0, 0);
}

int32_t PostMessage(int64_t hwnd, int32_t msg, int64_t wparam, int64_t lparam)
{
    return (int32_t)forward("PostMessage", hwnd, msg, wparam, lparam);
}

int64_t SendMessage(int64_t hwnd, int32_t msg, int64_t wparam, int64_t lparam)
{
    return forward("SendMessage", hwnd, msg, wparam, lparam);
}

int32_t GetPrivateProfileInt(const char *section, const char *key, int32_t value, const char *file)
{
    return (int32_t)forward("GetPrivateProfileInt", (intptr_t)section, (intptr_t)key, value, (intptr_t)file);
}

int32_t WritePrivateProfileString(const char *section, const char *key, const char *value, const char *file)
{
    return (int32_t)forward("WritePrivateProfileString", (intptr_t)section, (intptr_t)key, (intptr_t)value, (intptr_t)file);
}
