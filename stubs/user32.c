/* Stand-in for Windows' user32.dll under Mono (loaded as libUser32.so): ShowWindow does nothing and reports success. */
int ShowWindow(void *hwnd, int nCmdShow) { return 1; }
