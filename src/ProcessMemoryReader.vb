''' <summary>
''' Reads values out of another process's memory. Set ReadProcess, call OpenProcess, read, then
''' CloseHandle.
''' </summary>
Public Class ProcessMemoryReader
    Private handle As IntPtr

    ''' <summary>The process whose memory is read.</summary>
    Public Property ReadProcess As Process

    Public Sub OpenProcess()
        handle = ProcessMemoryReaderApi.OpenProcess(ProcessMemoryReaderApi.PROCESS_VM_READ, 0, ReadProcess.Id)
    End Sub

    Public Sub CloseHandle()
        ProcessMemoryReaderApi.CloseHandle(handle)
        handle = IntPtr.Zero
    End Sub

    ''' <summary>
    ''' Reads size bytes at address and returns the first four as an unsigned 32-bit value, the
    ''' size of a pointer in the 32-bit game, whatever follows them.
    ''' </summary>
    Public Function GetLong(ByVal address As Long, ByVal size As Integer, ByRef bytesRead As Integer) As Long
        Return BitConverter.ToUInt32(Read(address, size, bytesRead), 0)
    End Function

    ''' <summary>Reads size bytes at address and returns the float in the first four.</summary>
    Public Function GetSingle(ByVal address As Long, ByVal size As Integer, ByRef bytesRead As Integer) As Single
        Return BitConverter.ToSingle(Read(address, size, bytesRead), 0)
    End Function

    Private Function Read(ByVal address As Long, ByVal size As Integer, ByRef bytesRead As Integer) As Byte()
        Dim buffer(size - 1) As Byte
        Dim count As IntPtr
        ProcessMemoryReaderApi.ReadProcessMemory(handle, New IntPtr(address), buffer, New IntPtr(size), count)
        bytesRead = count.ToInt32()
        Return buffer
    End Function
End Class
