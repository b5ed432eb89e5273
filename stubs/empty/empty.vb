''' <summary>
''' Stand-in for empty.exe, the Windows tool that empties the working set of every process of the
''' given name. Linux has no such call for another process: this one finds those processes and
''' writes each one's id and working set, or says that none runs.
''' </summary>
Module Empty
    Sub Main(ByVal args() As String)
        Dim found() As Process = Process.GetProcessesByName(IO.Path.GetFileNameWithoutExtension(args(0)))
        If found.Length = 0 Then Console.WriteLine("empty: no " & args(0) & " is running")
        For Each p As Process In found
            Console.WriteLine("empty: " & args(0) & " " & p.Id & ", working set " & p.WorkingSet64 & " bytes")
        Next
    End Sub
End Module
