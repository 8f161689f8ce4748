Imports System.Runtime.InteropServices
Imports System.IO

Module modMain

    Declare Function GetTickCount Lib "Coredll.dll" () As Int32

    Declare Function WaitForSingleObject Lib "CoreDll.dll" (ByVal Handle As System.IntPtr, ByVal Wait As Integer) As Integer
    Declare Function GetLastError Lib "CoreDll.dll" () As Integer
    Declare Function CloseHandle Lib "CoreDll.dll" (ByVal Handle As IntPtr) As Integer

    Public Declare Function SetSystemPowerState Lib _
    "Coredll.dll" _
    (<MarshalAs(UnmanagedType.LPWStr)> ByVal psState As String, _
    ByVal StateFlags As Int32, _
    ByVal Options As Int32) As Int32


    ''' <summary>
    ''' Field order and sizes must match the native layout used by CreateProcess.
    ''' </summary>
    Public Structure STARTUPINFO
        Public cb As Int32
        Public lpReserved As IntPtr
        Public lpDesktop As IntPtr
        Public lpTitle As IntPtr
        Public dwX As Int32
        Public dwY As Int32
        Public dwXSize As Int32
        Public dwYSize As Int32
        Public dwXCountChars As Int32
        Public dwYCountChars As Int32
        Public dwFillAttribute As Int32
        Public dwFlags As Int32
        Public wShowWindow As Int16
        Public cbReserved2 As Int16
        Public lpReserved2 As Int32
        ' These fields are different from the WIN32
        ' definition, in that they represent
        ' the corresponding CE RAPI data types.
        Public hStdInput As Int32
        Public hStdOutput As Int32
        Public hStdError As Int32
    End Structure

    Public Structure PROCESS_INFORMATION
        Public hProcess As IntPtr
        Public hThread As IntPtr
        Public dwProcessId As Int32
        Public dwThreadId As Int32
    End Structure


    Public Const POWER_STATE_ON As Int32 = &H10000
    Public Const POWER_STATE_IDLE As Int32 = &H100000
    Public Const POWER_STATE_OFF As Int32 = &H20000
    Public Const POWER_STATE_SUSPEND As Int32 = &H200000
    Public Const POWER_FORCE As Int32 = &H1000
    Public Const POWER_STATE_RESET As Int32 = &H800000

    Public Const ERROR_SUCCESS As Int32 = 0

    Public Const WAIT_ABANDONED As Int32 = &H80
    Public Const WAIT_ABANDONED_0 As Int32 = &H80
    Public Const WAIT_FAILED As Int32 = -&H1
    Public Const WAIT_IO_COMPLETION As Int32 = &HC0
    Public Const WAIT_OBJECT_0 As Int32 = &H0
    Public Const WAIT_OBJECT_1 As Int32 = &H1
    Public Const WAIT_TIMEOUT As Int32 = &H102
    ''' <summary>
    ''' &amp;HFFFFFFFF as Int32 is -1.
    ''' </summary>
    Public Const INFINITE As Int32 = &HFFFFFFFF

    Declare Function CreateProcess Lib "coredll.dll" (<MarshalAs(UnmanagedType.VBByRefStr)> ByRef imageName As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef cmdLine As String, ByVal lpProcessAttributes As IntPtr, ByVal lpThreadAttributes As IntPtr, ByVal boolInheritHandles As Int32, ByVal dwCreationFlags As Int32, ByVal lpEnvironment As IntPtr, ByVal lpszCurrentDir As IntPtr, ByRef si As STARTUPINFO, ByRef pi As PROCESS_INFORMATION) As Integer

    Function WriteFile(ByVal ByteToWrite() As Byte, ByVal FileName As String) As Boolean '二进制写文件
        ' Any error skips to the next line, so the result is True only when no step failed and the
        ' file exists afterwards.
        On Error Resume Next
        Dim Fs As FileStream '创建文件流
        WriteFile = False
        ' FileMode.Create replaces any existing file of that name.
        Fs = New FileStream(FileName, FileMode.Create)
        '写文件
        Fs.Write(ByteToWrite, 0, ByteToWrite.Length)
        '关闭文件
        '释放该对象的所有资源，至关重要
        '不关闭程序将死掉
        Fs.Close()
        If Err.Number = 0 And File.Exists(FileName) Then
            WriteFile = True
            Return WriteFile
        Else
            WriteFile = False
            Return WriteFile
        End If
    End Function

    Public Function StartProcess(ByVal szExePath As String, ByVal cmdLine As String) As Integer
        On Error Resume Next
        Dim pi As PROCESS_INFORMATION
        Dim si As STARTUPINFO
        Dim hProcess As Integer
        ' cb must hold the size of the marshalled structure.
        si.cb = Marshal.SizeOf(GetType(STARTUPINFO))
        ' to ensure that we run process with SW_SHOWNORMAL (1)
        si.wShowWindow = 1
        Dim ret As Int32
        ret = CreateProcess(szExePath, cmdLine, IntPtr.Zero, IntPtr.Zero, 0, 0, IntPtr.Zero, IntPtr.Zero, si, pi)
        If ret <> 0 Then
            hProcess = pi.hProcess.ToInt32()
            ' The process handle stays open for WaitForProcExit, which closes it.
            CloseHandle(pi.hThread)
            StartProcess = hProcess
        Else
            StartProcess = 0
        End If
    End Function

    Public Function WaitForProcExit(ByVal hProcess As Integer) As Boolean
        On Error Resume Next
        Dim retval As Integer
        retval = 0
        ' Zero is what StartProcess returns when CreateProcess fails, so no wait is attempted.
        If hProcess = 0 Then Return False
        ' With INFINITE there is no timeout, so this call blocks until the wait ends.
        retval = WaitForSingleObject(hProcess, INFINITE)
        CloseHandle(hProcess)
        ' Only WAIT_OBJECT_0 (0) counts as success, so WAIT_FAILED (-1) or any other result
        ' returns False.
        If retval <> WAIT_OBJECT_0 Then
            WaitForProcExit = False
            Return WaitForProcExit
        Else
            WaitForProcExit = True
            Return WaitForProcExit
        End If
    End Function

    Public Sub SoftReset()
        ' Nothing means no named state, so the reset flag selects the state.
        SetSystemPowerState(Nothing, POWER_STATE_RESET, POWER_FORCE)
    End Sub
    Public Function AppPath() As String
        Dim app As String = Reflection.Assembly.GetExecutingAssembly.GetName.CodeBase
        Dim PathString As String = IO.Path.GetDirectoryName(app)
        ' The trailing backslash lets callers append a file name directly, e.g. "\Program
        ' Files\App\" plus "data.bin".
        If Not PathString.EndsWith("\") Then
            PathString = PathString + "\"
        End If
        AppPath = PathString
    End Function
    Public Sub Wait(ByVal MillSecond As Integer)
        Dim StartTime As Long = GetTickCount()
        Dim CurrentTime As Long = StartTime
        ' DoEvents keeps the screen responsive during the pause; e.g. Wait(500) from tick 10000
        ' loops until the tick count reaches 10500. The elapsed time is taken modulo 2^32, so a
        ' negative or wrapping tick count still counts up from the start.
        While ((CurrentTime - StartTime) And &HFFFFFFFFL) < MillSecond
            System.Windows.Forms.Application.DoEvents()
            CurrentTime = GetTickCount()
        End While
    End Sub

    Public Function InstCAB(ByVal CABFile As String) As Boolean
        On Error Resume Next
        Dim hproc As Integer
        InstCAB = False
        ' A missing package returns False without starting wceload.
        If Not File.Exists(CABFile) Then Return False
        ' The leading space separates the program name from the arguments, the quotes keep a path
        ' with spaces as one argument, and /noui installs without prompts.
        hproc = StartProcess("wceload.exe", " """ + CABFile + """ /noui")
        InstCAB = WaitForProcExit(hproc)

    End Function
End Module
