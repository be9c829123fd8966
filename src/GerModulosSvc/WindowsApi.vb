' Declares the Win32 calls and structures needed to launch a process under another user's token.
' The usual order is: get the console session id, pass it to WTSQueryUserToken to get that user's
' token, then pass the token and a filled STARTUPINFOW to CreateProcessAsUser. CreateProcessAsUser
' fills PROCESS_INFORMATION with process and thread handles. Those handles and the token must each
' be released with CloseHandle.
Imports System.Runtime.InteropServices

''' <summary>
''' Windows calls that start a program in the session of the user at the console (the service runs
''' as LocalSystem, outside that session).
''' </summary>
Public Class WindowsApi

    <StructLayout(LayoutKind.Sequential)>
    Public Structure PROCESS_INFORMATION
        Public hProcess As IntPtr
        Public hThread As IntPtr
        Public dwProcessId As UInteger
        Public dwThreadId As UInteger
    End Structure

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Public Structure STARTUPINFOW
        ''' <summary>
        ''' Must be set to the structure's marshalled size, Marshal.SizeOf, before the call, or
        ''' CreateProcessAsUser rejects it.
        ''' </summary>
        Public cb As Integer
        Public lpReserved As String
        Public lpDesktop As String
        Public lpTitle As String
        Public dwX As UInteger
        Public dwY As UInteger
        Public dwXSize As UInteger
        Public dwYSize As UInteger
        Public dwXCountChars As UInteger
        Public dwYCountChars As UInteger
        Public dwFillAttribute As UInteger
        Public dwFlags As UInteger
        Public wShowWindow As UShort
        Public cbReserved2 As UShort
        Public lpReserved2 As IntPtr
        Public hStdInput As IntPtr
        Public hStdOutput As IntPtr
        Public hStdError As IntPtr
    End Structure

    ''' <summary>
    ''' When no session is attached to the console, this returns &amp;HFFFFFFFF.
    ''' </summary>
    <DllImport("kernel32.dll")>
    Public Shared Function WTSGetActiveConsoleSessionId() As UInteger
    End Function

    ''' <summary>
    ''' SetLastError lets Marshal.GetLastWin32Error give the failure reason. The call needs the
    ''' privilege LocalSystem holds.
    ''' </summary>
    <DllImport("wtsapi32.dll", SetLastError:=True)>
    Public Shared Function WTSQueryUserToken(ByVal SessionId As UInteger, ByRef phToken As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' lpCommandLine and lpEnvironment are IntPtr, so IntPtr.Zero passes no command line and
    ''' inherits the caller's environment.
    ''' </summary>
    <DllImport("advapi32.dll", SetLastError:=True, CharSet:=CharSet.Unicode)>
    Public Shared Function CreateProcessAsUser(ByVal hToken As IntPtr, ByVal lpApplicationName As String, ByVal lpCommandLine As IntPtr,
                                               ByVal lpProcessAttributes As IntPtr, ByVal lpThreadAttributes As IntPtr,
                                               ByVal bInheritHandles As Boolean, ByVal dwCreationFlags As UInteger, ByVal lpEnvironment As IntPtr,
                                               ByVal lpCurrentDirectory As String, ByRef lpStartupInfo As STARTUPINFOW,
                                               ByRef lpProcessInformation As PROCESS_INFORMATION) As Boolean
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)>
    Public Shared Function CloseHandle(ByVal hObject As IntPtr) As Boolean
    End Function
End Class
