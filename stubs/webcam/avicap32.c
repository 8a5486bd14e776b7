/* avicap32 stand-in: no video capture driver here. Built as libavicap32.so beside the program, where Mono finds it for Lib "avicap32.dll". */

/* Driver index `driver` has no capture driver: FALSE, and the name/version buffers stay as given. */
int capGetDriverDescriptionA(short driver, char *name, int cbName, char *version, int cbVersion)
{
    (void)driver; (void)name; (void)cbName; (void)version; (void)cbVersion;
    return 0;
}

/* No capture window can be made without a driver: handle 0. */
int capCreateCaptureWindowA(const char *title, int style, int x, int y, int width, short height, int parent, int id)
{
    (void)title; (void)style; (void)x; (void)y; (void)width; (void)height; (void)parent; (void)id;
    return 0;
}
