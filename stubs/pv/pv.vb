''' <summary>
''' Stand-in for pv.exe, the Windows process tool, in the one form the program calls it:
''' "pv.exe –kf NAME" (with an en dash) ends every process of that name and writes which it ended.
''' </summary>
Module Pv
    Sub Main(ByVal args() As String)
        If args.Length <> 2 OrElse args(0) <> "–kf" Then
            Console.WriteLine("usage: pv.exe –kf NAME")
            Environment.Exit(1)
        End If
        For Each p As Process In Process.GetProcessesByName(IO.Path.GetFileNameWithoutExtension(args(1)))
            p.Kill()
            Console.WriteLine("pv: ended " & args(1) & " " & p.Id)
        Next
    End Sub
End Module
