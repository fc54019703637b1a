/*
 * Stand-in for Windows' Kernel32.dll under Mono, holding only what BLManage calls:
 * FormatMessage (MainForm.GetErrMsg). This machine has no Windows message table, so it
 * answers honestly that it has no text for the code: 0 characters written.
 * Built as libKernel32.so beside BLManage.exe, where Mono looks for "Kernel32.dll".
 */
int FormatMessage(int dwFlags, void **lpSource, unsigned int dwMessageId, int dwLanguageId,
                  void *lpBuffer, int nSize, void **Arguments)
{
    return 0;
}
