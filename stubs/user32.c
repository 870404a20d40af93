/* Stand-in for Windows' User32.dll SendMessageA, which does not exist here. A plain stand-in, not
 * the real library: it hands the message to Mono's own Windows Forms driver
 * (System.Windows.Forms.XplatUI.SendMessage), which delivers it on the window's thread and waits
 * for it to be handled, as SendMessage does on Windows.
 * Build: gcc -shared -fPIC -o libuser32.so stubs/user32.c
 * Mapped from "User32.dll" by the <dllmap> in JigWork.exe.config. libmono is not linked: the mono
 * executable exports these functions. */
#include <stdint.h>
#include <stddef.h>

typedef struct _MonoDomain MonoDomain;
typedef struct _MonoThread MonoThread;
typedef struct _MonoImage MonoImage;
typedef struct _MonoClass MonoClass;
typedef struct _MonoMethod MonoMethod;
typedef struct _MonoObject MonoObject;

MonoDomain *mono_get_root_domain(void);
MonoThread *mono_thread_attach(MonoDomain *domain);
MonoImage *mono_image_loaded(const char *name);
MonoClass *mono_class_from_name(MonoImage *image, const char *name_space, const char *name);
MonoMethod *mono_class_get_method_from_name(MonoClass *klass, const char *name, int param_count);
MonoObject *mono_runtime_invoke(MonoMethod *method, void *obj, void **params, MonoObject **exc);
void *mono_object_unbox(MonoObject *obj);
void *mono_threads_enter_gc_unsafe_region(void **stackdata);
void mono_threads_exit_gc_unsafe_region(void *cookie, void **stackdata);

/* Matches AppUtils.SendMessage: (Integer, Integer, Integer, ByRef CopyDataStruct) As Integer. */
int SendMessageA(int hwnd, int msg, int wParam, void *lParam)
{
    static MonoMethod *method = NULL;
    MonoObject *exc = NULL;
    MonoObject *result;
    intptr_t hwndPtr = (intptr_t)hwnd;
    intptr_t wParamPtr = (intptr_t)wParam;
    void *args[4];
    void *stackdata;
    void *cookie;
    int answer = 0;

    /* A P/Invoke leaves the calling thread in GC-safe mode; calls into the runtime need GC-unsafe. */
    cookie = mono_threads_enter_gc_unsafe_region(&stackdata);
    mono_thread_attach(mono_get_root_domain());
    if (method == NULL) {
        MonoImage *image = mono_image_loaded("System.Windows.Forms");
        MonoClass *klass = image == NULL ? NULL : mono_class_from_name(image, "System.Windows.Forms", "XplatUI");
        method = klass == NULL ? NULL : mono_class_get_method_from_name(klass, "SendMessage", 4);
    }

    /* XplatUI.SendMessage(IntPtr hWnd, Msg message, IntPtr wParam, IntPtr lParam) As IntPtr */
    args[0] = &hwndPtr;
    args[1] = &msg;
    args[2] = &wParamPtr;
    args[3] = &lParam;
    if (method != NULL) {
        result = mono_runtime_invoke(method, NULL, args, &exc);
        if (exc == NULL && result != NULL)
            answer = (int)*(intptr_t *)mono_object_unbox(result);
    }
    mono_threads_exit_gc_unsafe_region(cookie, &stackdata);
    return answer;
}
