/* Stand-in for the Windows kernel32.dll, for running under Mono on Linux: only OpenProcess,
   ReadProcessMemory and CloseHandle, as ProcessMemoryReaderApi declares them. A handle holds the
   id of a running process, and its memory is read with process_vm_readv. */
#define _GNU_SOURCE
#include <errno.h>
#include <signal.h>
#include <stdlib.h>
#include <sys/types.h>
#include <sys/uio.h>

typedef struct { pid_t pid; } process_handle;

/* Returns no handle for an id that does not run. */
void *OpenProcess(unsigned int access, int inherit, int pid)
{
    process_handle *handle;
    if (pid <= 0 || (kill(pid, 0) != 0 && errno != EPERM))
        return NULL;
    handle = malloc(sizeof *handle);
    if (handle)
        handle->pid = pid;
    return handle;
}

/* Nonzero when all size bytes were read; *read tells how many were. */
int ReadProcessMemory(void *process, const void *address, void *buffer, size_t size, size_t *read)
{
    struct iovec local = { buffer, size }, remote = { (void *)address, size };
    ssize_t count = -1;
    if (process)
        count = process_vm_readv(((process_handle *)process)->pid, &local, 1, &remote, 1, 0);
    if (read)
        *read = count < 0 ? 0 : (size_t)count;
    return count == (ssize_t)size;
}

int CloseHandle(void *object)
{
    if (!object)
        return 0;
    free(object);
    return 1;
}
