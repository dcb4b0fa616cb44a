/*
 * Stand-in for the Windows user32.dll function MoveWindow, for running under Mono.
 * It hands the call to Mono's own System.Windows.Forms.XplatUI.SetWindowPos through the
 * Mono embedding API. libmono is not linked: the mono executable exports these symbols,
 * and they are resolved when Mono loads this library.
 */
#include <stddef.h>

typedef struct _MonoAssemblyName MonoAssemblyName;
typedef struct _MonoAssembly MonoAssembly;
typedef struct _MonoImage MonoImage;
typedef struct _MonoClass MonoClass;
typedef struct _MonoMethod MonoMethod;
typedef struct _MonoObject MonoObject;

extern MonoAssemblyName *mono_assembly_name_new(const char *name);
extern void mono_assembly_name_free(MonoAssemblyName *aname);
extern MonoAssembly *mono_assembly_loaded(MonoAssemblyName *aname);
extern MonoImage *mono_assembly_get_image(MonoAssembly *assembly);
extern MonoClass *mono_class_from_name(MonoImage *image, const char *name_space, const char *name);
extern MonoMethod *mono_class_get_method_from_name(MonoClass *klass, const char *name, int param_count);
extern MonoObject *mono_runtime_invoke(MonoMethod *method, void *obj, void **params, MonoObject **exc);

static MonoMethod *set_window_pos;

static MonoMethod *find_set_window_pos(void)
{
	MonoAssemblyName *aname;
	MonoAssembly *assembly;
	MonoClass *klass;

	if (set_window_pos != NULL)
		return set_window_pos;
	aname = mono_assembly_name_new("System.Windows.Forms");
	if (aname == NULL)
		return NULL;
	assembly = mono_assembly_loaded(aname);
	mono_assembly_name_free(aname);
	if (assembly == NULL)
		return NULL;
	klass = mono_class_from_name(mono_assembly_get_image(assembly), "System.Windows.Forms", "XplatUI");
	if (klass == NULL)
		return NULL;
	set_window_pos = mono_class_get_method_from_name(klass, "SetWindowPos", 5);
	return set_window_pos;
}

/* BOOL MoveWindow(HWND hWnd, int X, int Y, int nWidth, int nHeight, BOOL bRepaint) */
int MoveWindow(void *hWnd, int X, int Y, int nWidth, int nHeight, int bRepaint)
{
	MonoMethod *method = find_set_window_pos();
	MonoObject *exc = NULL;
	void *args[5];

	(void)bRepaint;
	if (method == NULL || hWnd == NULL)
		return 0;
	args[0] = &hWnd;
	args[1] = &X;
	args[2] = &Y;
	args[3] = &nWidth;
	args[4] = &nHeight;
	mono_runtime_invoke(method, NULL, args, &exc);
	return exc == NULL;
}
