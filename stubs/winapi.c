/*
 * advapi32.dll / kernel32.dll の代替 (stand-in)。Mono が Lib "advapi32.dll" / "kernel32.dll" の
 * 代わりに読む libadvapi32.so / libkernel32.so (どちらもこのファイルから作る)。
 * SwitchUser.RunAs が呼ぶ関数だけを持つ。Windows のログオンは無く、パスワードは確かめない。
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <unistd.h>

typedef struct {
    void *hProcess;
    void *hThread;
    int32_t dwProcessId;
    int32_t dwThreadId;
} PROCESS_INFORMATION;

/* UTF-16 (Mono の LPWStr) を UTF-8 にする。呼び出し側が free する */
static char *to_utf8(const uint16_t *s)
{
    size_t n = 0, o = 0;
    if (s == NULL)
        return NULL;
    while (s[n])
        n++;
    char *r = malloc(n * 3 + 1);
    for (size_t i = 0; i < n; i++) {
        uint32_t c = s[i];
        if (c >= 0xD800 && c < 0xDC00 && i + 1 < n && s[i + 1] >= 0xDC00 && s[i + 1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (s[++i] - 0xDC00);
        if (c < 0x80) {
            r[o++] = (char)c;
        } else if (c < 0x800) {
            r[o++] = (char)(0xC0 | (c >> 6));
            r[o++] = (char)(0x80 | (c & 0x3F));
        } else if (c < 0x10000) {
            r[o++] = (char)(0xE0 | (c >> 12));
            r[o++] = (char)(0x80 | ((c >> 6) & 0x3F));
            r[o++] = (char)(0x80 | (c & 0x3F));
        } else {
            r[o++] = (char)(0xF0 | (c >> 18));
            r[o++] = (char)(0x80 | ((c >> 12) & 0x3F));
            r[o++] = (char)(0x80 | ((c >> 6) & 0x3F));
            r[o++] = (char)(0x80 | (c & 0x3F));
        }
    }
    r[o] = 0;
    return r;
}

/* 空のユーザ名・コマンドラインはログオン失敗と同じく FALSE。
 * それ以外はコマンドライン (Windows の区切り \ は / と読む) を今のユーザで /bin/sh に渡す */
int CreateProcessWithLogonW(const uint16_t *user, const uint16_t *domain, const uint16_t *password,
                            int32_t logonFlags, const uint16_t *application, const uint16_t *commandLine,
                            int32_t creationFlags, void *environment, const uint16_t *currentDirectory,
                            void *startupInfo, PROCESS_INFORMATION *processInfo)
{
    if (user == NULL || user[0] == 0 || commandLine == NULL || commandLine[0] == 0)
        return 0;
    char *u = to_utf8(user), *d = to_utf8(domain), *c = to_utf8(commandLine);
    for (char *p = c; *p; p++)
        if (*p == '\\')
            *p = '/';
    fprintf(stderr, "CreateProcessWithLogonW: user=%s domain=%s command=%s\n", u, d ? d : "", c);
    fflush(stderr);
    pid_t pid = fork();
    if (pid == 0) {
        execl("/bin/sh", "sh", "-c", c, (char *)NULL);
        _exit(127);
    }
    free(u);
    free(d);
    free(c);
    if (pid < 0)
        return 0;
    processInfo->hProcess = (void *)(intptr_t)pid;
    processInfo->hThread = (void *)(intptr_t)pid;
    processInfo->dwProcessId = pid;
    processInfo->dwThreadId = pid;
    return 1;
}

int CloseHandle(void *handle)
{
    return 1;
}
