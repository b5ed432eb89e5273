''' <summary>
''' Runs a command line as a hidden child process and appends everything it writes to standard
''' output and standard error to a RichTextBox. The Win32 declarations and the structures that
''' mirror their native layouts are used together in a fixed order. First an inheritable anonymous
''' pipe is created. Then the startup info is pointed at the pipe's write end and the process is
''' started. The parent then closes its own write end and reads the read end until ReadFile fails.
''' Last, the remaining handles are closed.
''' </summary>
Public Class ConsoleToString
    Private Declare Function CreatePipe Lib "kernel32" (ByRef phReadPipe As Integer, ByRef phWritePipe As Integer, ByRef lpPipeAttributes As SECURITY_ATTRIBUTES, ByVal nSize As Integer) As Integer
    Private Declare Function CreateProcess Lib "kernel32" Alias "CreateProcessA" (ByVal lpApplicationName As String, ByVal lpCommandLine As String, ByRef lpProcessAttributes As SECURITY_ATTRIBUTES, ByRef lpThreadAttributes As SECURITY_ATTRIBUTES, ByVal bInheritHandles As Integer, ByVal dwCreationFlags As Integer, ByRef lpEnvironment As Object, ByVal lpCurrentDirectory As String, ByRef lpStartupInfo As STARTUPINFO, ByRef lpProcessInformation As PROCESS_INFORMATION) As Integer
    Private Declare Sub GetStartupInfo Lib "kernel32" Alias "GetStartupInfoA" (ByRef lpStartupInfo As STARTUPINFO)
    Private Declare Function ReadFile Lib "kernel32" (ByVal hFile As Integer, ByRef bt As Byte, ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByRef lpOverlapped As Integer) As Integer
    Private Declare Function SetWindowText Lib "user32" Alias "SetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As String) As Integer
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer


      Private Structure OVERLAPPED
        Dim Internal As Integer 'Reserved; do not use
        Dim InternalHigh As Integer 'Reserved; do not use
        Dim offset As Integer 'This along with offsetHigh form ULONGLONG offset into file
        Dim OffsetHigh As Integer 'which begins operation. must be omitted For pipes/devices
        Dim hEvent As Integer 'A handle to a manual reset event (synchronization object) which is set to the signaled state 'when the operation has completed. This must be valid handle, You can get one by CreateEvent
    End Structure

    Private Structure PROCESS_INFORMATION
        Dim hProcess As Integer
        Dim hThread As Integer
        Dim dwProcessId As Integer
        Dim dwThreadId As Integer
    End Structure
    Private Structure SECURITY_ATTRIBUTES
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Integer
    End Structure
    Private Structure STARTUPINFO
        Dim cb As Integer
        Dim lpReserved As Integer
        Dim lpDesktop As Integer
        Dim lpTitle As Integer
        Dim dwX As Integer
        Dim dwY As Integer
        Dim dwXSize As Integer
        Dim dwYSize As Integer
        Dim dwXCountChars As Integer
        Dim dwYCountChars As Integer
        Dim dwFillAttribute As Integer
        Dim dwFlags As Integer
        Dim wShowWindow As Short
        Dim cbReserved2 As Short
        Dim lpReserved2 As Byte
        Dim hStdInput As Integer
        Dim hStdOutput As Integer
        Dim hStdError As Integer
    End Structure

    Public Sub ReadProcessOutput(ByRef command As String, ByRef txt1 As RichTextBox)
        Dim chars() As Byte
        ' ReDim with 1024 gives 1025 elements, indices 0 to 1024, and each read asks for at most
        ' 1023 of them.
        ReDim chars(1024)
        Dim lReadPipe As Integer
        Dim lWritePipe As Integer
        Dim lBytesRead As Integer
        Dim processInfo As PROCESS_INFORMATION
        Dim sa As SECURITY_ATTRIBUTES
        Dim sa1 As SECURITY_ATTRIBUTES
        Dim sa2 As SECURITY_ATTRIBUTES
        Dim startInfo As STARTUPINFO
        Dim resultado As String
        ' Marking the pipe handles inheritable is what lets the child, started with
        ' bInheritHandles set, receive the write end as its output handle.
        sa.bInheritHandle = True
        sa.lpSecurityDescriptor = 0
        sa.nLength = Len(sa)
        ' sa1 and sa2 only get their length, so the child's process and thread handles are not
        ' inheritable.
        sa1.nLength = Len(sa1)
        sa2.nLength = Len(sa2)
        ' CreatePipe returns nonzero on success, and a size of 0 lets the system choose the buffer
        ' size. On failure the sub does nothing and the box is left unchanged.
        If CreatePipe(lReadPipe, lWritePipe, sa, 0) Then

            startInfo.cb = Len(startInfo)
            ' Starts from the current process's own startup values, so hStdInput keeps whatever
            ' GetStartupInfo reports.
            GetStartupInfo(startInfo)

            startInfo.hStdOutput = lWritePipe
            startInfo.hStdError = lWritePipe

            ' &H100 is STARTF_USESTDHANDLES, which makes the hStd fields apply, and &H1 is
            ' STARTF_USESHOWWINDOW, which makes wShowWindow apply. False is 0, which requests a
            ' hidden window.
            startInfo.dwFlags = &H100 Or &H1
            startInfo.wShowWindow = False

            ' With a null application name, the first token of command is taken as the program,
            ' and a null directory runs it in the caller's current directory.
            If CreateProcess(vbNullString, command, sa1, sa2, True, 0&, System.DBNull.Value, vbNullString, startInfo, processInfo) Then
                ' The parent must drop its copy of the write end. Otherwise ReadFile would keep
                ' blocking after the child exits instead of failing and ending the loop.
                CloseHandle(lWritePipe)
                Do
                    System.Array.Clear(chars, 0, chars.Length)
                    If ReadFile(lReadPipe, chars(0), 1023, lBytesRead, 0) = 0 Then Exit Do
                    resultado = ""
                    Dim i As Integer
                    ' Only the first lBytesRead bytes are used, and each byte becomes one
                    ' character. A 3-byte read, for example, adds exactly 3 characters.
                    For i = 0 To lBytesRead - 1
                        resultado = resultado & Chr(chars(i))
                    Next
                    txt1.Text = txt1.Text & resultado
                    ' Lets the form handle pending messages between reads so the growing text can
                    ' repaint while the child still runs.
                    System.Windows.Forms.Application.DoEvents()
                Loop
                ' The handles are closed without waiting for the child or reading its exit code.
                CloseHandle(lReadPipe)
                CloseHandle(processInfo.hProcess)
                CloseHandle(processInfo.hThread)
            Else
                CloseHandle(lReadPipe)
                CloseHandle(lWritePipe)
            End If
        End If
    End Sub
End Class
