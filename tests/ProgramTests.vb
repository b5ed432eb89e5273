''' <summary>
''' The program itself, started as its own process in a folder of its own and clicked with xdotool,
''' on the screen and tray that tests/run gives it.
''' </summary>
Public Class ProgramTests
    Implements IDisposable

    Private ReadOnly folder As String = NewFolder()
    Private ReadOnly program As Process = Process.Start(New ProcessStartInfo("mono", """" & GetType(frmMain).Assembly.Location & """") With {.WorkingDirectory = folder, .UseShellExecute = False})
    Private ReadOnly form As String = Window("^Explorer Changer 2.0$")

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not program.HasExited Then program.Kill()
        program.Dispose()
    End Sub

    ''' <summary>Right-clicks the form and clicks the menu item that far from the menu's top, or from its bottom when negative.</summary>
    Private Sub ClickMenu(ByVal offset As Integer)
        Xdo("mousemove --window " & form & " 20 20 click 3")
        Dim menu As Dictionary(Of String, Integer) = Geometry(Window("^Menu PopUp$"))
        Xdo("mousemove " & (menu("X") + 20) & " " & (menu("Y") + If(offset > 0, offset, menu("HEIGHT") + offset)) & " click 1")
    End Sub

    ''' <summary>Waits for the message box, clicks its OK and waits for it to go.</summary>
    Private Sub OkTheMessageBox()
        ' MsgBox with no title takes the program's name as its caption.
        Assert.NotEqual("", Window("^ExplorerChanger20$"))
        Xdo("mousemove --window " & Window("^OK$") & " 10 10 click 1")
        Assert.True(Gone("^ExplorerChanger20$"))
    End Sub

    <Fact>
    Public Sub Start_ShowsFormAndBalloonAndLogs()
        Assert.NotEqual("", form)
        Assert.NotEqual("", Window("^Explorer Changer is running!$"))
        Assert.Matches("^Log .+ This is a Test log file$", IO.File.ReadAllLines(folder & "Log.txt").Single())
    End Sub

    <Fact>
    Public Sub SendToTray_HidesAndTrayDoubleClickShows()
        Xdo("mousemove --window " & Window("^Send To tray$") & " 10 10 click 1")
        Assert.True(Gone("^Explorer Changer 2.0$"))
        ' The start balloon covers the tray until its 15 s are up. The tray adds each icon at its left
        ' end, so the program's own tray icon is the rightmost of the windows there that its X client,
        ' the form's, made (the client is the window id's bits above the 21st).
        Assert.True(Gone("^Explorer Changer is running!$"))
        Dim tray As Dictionary(Of String, Integer) = Geometry(Window("^panel$"))
        Dim icon As Dictionary(Of String, Integer) = Xdo("search --onlyvisible --name """"").Split(vbLf).
            Where(Function(w) CLng(w) >> 21 = CLng(form) >> 21).Select(AddressOf Geometry).
            Where(Function(g) g("Y") >= tray("Y")).OrderBy(Function(g) g("X")).Last()
        Xdo("mousemove " & (icon("X") + 12) & " " & (icon("Y") + 12) & " click --repeat 2 --delay 80 1")
        Assert.NotEqual("", Window("^Explorer Changer 2.0$"))
    End Sub

    <Fact>
    Public Sub About_ShowsTheVersionAndCloses()
        ClickMenu(13)
        Assert.NotEqual("", Window("^Explorer Changer Version 2.0$"))
        Xdo("mousemove --window " & Window("^Close$") & " 10 10 click 1")
        Assert.True(Gone("^About Explorer Changer 2.0$"))
    End Sub

    <Fact>
    Public Sub Help_ShowsAMessageThatOkCloses()
        ClickMenu(32)
        OkTheMessageBox()
    End Sub

    <Fact>
    Public Sub LanraVik_MenuAndLinkSayWhyNoPageOpens()
        ' Mono here opens no page for a link: each click shows why in a message box.
        ClickMenu(57)
        OkTheMessageBox()
        ClickMenu(13)
        Xdo("mousemove --window " & Window("^LanraVik$") & " 10 10 click 1")
        OkTheMessageBox()
        Assert.NotEqual("", Window("^About Explorer Changer 2.0$"))
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheFormAndEndsTheProcess()
        ClickMenu(-12)
        Assert.True(program.WaitForExit(10000))
    End Sub
End Class
