''' <summary>Write's public calls, each in a new folder.</summary>
Public Class WriteTests
    Private ReadOnly folder As String = NewFolder()
    Private ReadOnly write As New Write

    <Fact>
    Public Sub File_WritesTheResourceByteForByteOverAnyLongerFile()
        Dim resource As New IO.MemoryStream
        GetType(Write).Assembly.GetManifestResourceStream("Explorer_Changer_2._0.pv.exe").CopyTo(resource)
        ' The old file is 101 bytes longer than the resource (the array's upper bound is Length +
        ' 100), so equal bytes afterwards show that File cut the file short rather than only
        ' writing over its start.
        IO.File.WriteAllBytes(folder & "pv.exe", New Byte(CInt(resource.Length) + 100) {})
        write.File("pv.exe", folder)
        Assert.Equal(resource.ToArray(), IO.File.ReadAllBytes(folder & "pv.exe"))
    End Sub

    <Fact>
    Public Sub ReplaceString_PutsTheCurrentFolderForEveryAppPathInFileAndBox()
        IO.File.WriteAllText(folder & "a.ini", "%App_Path%\a.ini %App_Path% %app_path%")
        ' Only the exact-case %App_Path% is expected to become the current folder; the lower-case
        ' %app_path% stays as written.
        Dim expected As String = Environment.CurrentDirectory & "\a.ini " & Environment.CurrentDirectory & " %app_path%"
        Using box As New RichTextBox
            write.ReplaceString("a.ini", folder, "", "", box)
            Assert.Equal(expected, box.Text)
        End Using
        Assert.Equal(expected, IO.File.ReadAllText(folder & "a.ini"))
    End Sub

    <Fact>
    Public Sub Makefile_LeavesABlankFile()
        IO.File.WriteAllText(folder & "old.txt", "old")
        ' old.txt held three bytes first, so a length of 0 shows Makefile empties a file that
        ' already exists.
        write.Makefile("old", ".txt", folder)
        Assert.Equal(0, New IO.FileInfo(folder & "old.txt").Length)
    End Sub

    <Fact>
    Public Sub Logit_AppendsADatedTrimmedLine()
        write.Logit("  first ", "Log", "Log", ".txt", folder)
        ' Both lines land in Log.txt, so the second argument names the file and the third is the
        ' word each line starts with.
        write.Logit("second", "Log", "Note", ".txt", folder)
        Dim lines() As String = IO.File.ReadAllLines(folder & "Log.txt")
        Assert.Equal(2, lines.Length)
        ' " first" without its surrounding spaces shows Logit trims the text.
        Assert.Matches("^Log \S.* first$", lines(0))
        Assert.Matches("^Note \S.* second$", lines(1))
    End Sub
End Class
