''' <summary>
''' The timer thread's work on the shell, run as that thread runs it, on the explorer stand-in that
''' tests/run puts on PATH; each test ends every explorer it leaves.
''' </summary>
Public Class ShellTests
    Implements IDisposable

    Private ReadOnly temp As String = IO.Path.GetTempPath()
    Private ReadOnly shell As Process = Process.Start("explorer")
    Private ReadOnly form As New frmMain

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form's tray icon belongs to this thread: it goes here, not in a finalizer.
        form.tray.Dispose()
        For Each explorer As Process In Process.GetProcessesByName("explorer")
            explorer.Kill()
        Next
    End Sub

    <Fact>
    Public Sub Balloon_ShowsFromASleepingThreadAndGoesAfterItsTimeout()
        Dim caller As New Threading.Thread(Sub()
                                               Dim popup As New NotifyBalloon.NotifyIcon
                                               popup.ShowBalloon(1, "Test", "A balloon", 1000, NotifyBalloon.NotifyIcon.NotifyStyle.Info)
                                               Threading.Thread.Sleep(10000)
                                           End Sub)
        caller.Start()
        Assert.NotEqual("", Window("^A balloon$"))
        Assert.True(Gone("^A balloon$"))
    End Sub

    <Fact>
    Public Sub Trim_WarnsThenWritesRunsAndDeletesEmptyExe()
        Dim trim As New Threading.Thread(AddressOf form.Do_Dump)
        trim.Start()
        Assert.NotEqual("", Window("^In 30 Seconds Explorer Changer will begin clearing memory$"))
        Assert.True(trim.Join(60000))
        Assert.False(IO.File.Exists(temp & "empty.exe"))
        Assert.False(shell.HasExited)
    End Sub

    <Fact>
    Public Sub Reset_DeletesModuleFilesThenEndsRestartsAndTrimsTheShell()
        Threading.Thread.Sleep(1000)
        Dim moduleFile As String = temp & shell.MainModule.ModuleName
        Dim otherFile As String = temp & Guid.NewGuid().ToString()
        IO.File.WriteAllText(moduleFile, "")
        IO.File.WriteAllText(otherFile, "")
        Dim reset As New Threading.Thread(Sub() GetType(frmMain).GetMethod("Do_Reset", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, Nothing))
        reset.Start()
        ' The message box waits for OK.
        Xdo("mousemove --window " & Window("^OK$") & " 10 10 click 1")
        Assert.True(reset.Join(90000))
        Assert.True(shell.HasExited)
        Assert.False(IO.File.Exists(moduleFile))
        Assert.True(IO.File.Exists(otherFile))
        Assert.False(IO.File.Exists(temp & "pv.exe"))
        Assert.Single(Process.GetProcessesByName("explorer"))
        IO.File.Delete(otherFile)
    End Sub

    <Fact>
    Public Sub DLLs_LeavesAModuleFileThatCannotBeDeleted()
        Threading.Thread.Sleep(1000)
        Dim folder As String = NewFolder()
        Dim moduleFile As String = folder & shell.MainModule.ModuleName
        IO.File.WriteAllText(moduleFile, "")
        GetType(frmMain).GetField("Tempdir", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, folder)
        ' Windows refuses to delete a module in use; here the file is made immutable, or where
        ' chattr is refused its folder is made read-only.
        Process.Start("bash", "-c ""chattr +i '" & moduleFile & "' || chmod a-w '" & folder & "'""").WaitForExit()
        Try
            form.Do_DLLs()
            Assert.True(IO.File.Exists(moduleFile))
        Finally
            Process.Start("chattr", "-i " & moduleFile).WaitForExit()
        End Try
    End Sub
End Class
