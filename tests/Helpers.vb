''' <summary>
''' What the tests share: a new folder, a wait that keeps the test thread's messages going, and
''' xdotool, which finds the program's windows and clicks them as a user would.
''' </summary>
Module Helpers
    Function NewFolder() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString()) & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    Function WaitFor(ByVal condition As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > until Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Return True
    End Function

    Function Xdo(ByVal arguments As String) As String
        Dim start As New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using xdotool As Process = Process.Start(start)
            ' A search that finds nothing waits for ever: 20 s are enough for any window here.
            If Not xdotool.WaitForExit(20000) Then xdotool.Kill()
            Return xdotool.StandardOutput.ReadToEnd().Trim()
        End Using
    End Function

    ''' <summary>The first shown window whose name matches, once there is one, or "" after 20 s.</summary>
    Function Window(ByVal name As String) As String
        Return Xdo("search --sync --onlyvisible --limit 1 --name """ & name & """")
    End Function

    Function Gone(ByVal name As String) As Boolean
        Return WaitFor(Function() Xdo("search --onlyvisible --name """ & name & """") = "", 20)
    End Function

    Function Geometry(ByVal window As String) As Dictionary(Of String, Integer)
        Return Xdo("getwindowgeometry --shell " & window).Split(vbLf).ToDictionary(Function(line) line.Split("="c)(0), Function(line) CInt(line.Split("="c)(1)))
    End Function
End Module
