/* Stand-in for the four kernel32 calls that the programs make (thread and process priority).
   Built into libkernel32.so beside each program, where Mono finds it for Lib "kernel32".
   Handles are pseudo-handles, as on Windows; priorities map onto the nice value where allowed. */
#include <sys/resource.h>
#include <sys/syscall.h>
#include <unistd.h>

int GetCurrentThread(void) { return -2; }
int GetCurrentProcess(void) { return -1; }

/* Windows thread priority -2..2 (15 = time critical) becomes nice 2..-2; returns non-zero on success. */
int SetThreadPriority(int hThread, int nPriority)
{
    (void)hThread;
    if (nPriority > 2) nPriority = 2;
    return setpriority(PRIO_PROCESS, (id_t)syscall(SYS_gettid), -nPriority) == 0;
}

/* HIGH_PRIORITY_CLASS (0x80) and REALTIME (0x100) ask for a lower nice value; others leave it. */
int SetPriorityClass(int hProcess, int dwPriorityClass)
{
    (void)hProcess;
    if (dwPriorityClass == 0x80 || dwPriorityClass == 0x100)
        return setpriority(PRIO_PROCESS, 0, -5) == 0;
    return 1;
}
