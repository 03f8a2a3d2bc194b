''' <summary>
''' The Windows API calls that Form1 and ProcessMemoryReader use: the key state from user32, and
''' opening, reading and closing another process from kernel32.
''' </summary>
Public Class ProcessMemoryReaderApi
    ''' <summary>Access right that allows ReadProcessMemory on the opened process.</summary>
    Public Const PROCESS_VM_READ As UInteger = &H10

    ''' <summary>Nonzero while the key is held, or when it was pressed since the last call.</summary>
    Public Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Short

    Public Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As UInteger, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As IntPtr

    Public Declare Function ReadProcessMemory Lib "kernel32" (ByVal hProcess As IntPtr, ByVal lpBaseAddress As IntPtr, <System.Runtime.InteropServices.Out()> ByVal lpBuffer() As Byte, ByVal nSize As IntPtr, ByRef lpNumberOfBytesRead As IntPtr) As Integer

    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As IntPtr) As Integer
End Class
