''' <summary>
''' Tray-resident main form that hides itself on load and starts a thread that runs a
''' memory-clearing step every ten minutes. After six of those steps it runs a longer reset sequence
''' and starts the count again. Both sequences write an executable into the temp folder, run it
''' hidden with explorer.exe as its argument, wait for it to exit, and delete it. The field i is the
''' count shared between the timer thread's loop and its reset check.
''' </summary>
Public Class frmMain

    Dim Tempdir As String = System.IO.Path.GetTempPath()
    ''' <summary>
    ''' Counts Do_Dump runs in the current round. It is read and written only by timer_t.
    ''' </summary>
    Dim i As Integer
    Dim Write As New Write

    Public Sub New()
        MyBase.New()

        'Needed for Windows Form Designer support
        System.Windows.Forms.Application.EnableVisualStyles()
        InitializeComponent()

    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        MsgBox("Place Holder", MsgBoxStyle.OKOnly, Nothing)
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Each click creates and shows a new, non-modal about form.
        Dim f As New frmAbout
        f.Show()

    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Try
            Process.Start("http://www.lanravik.com")
        Catch ex As System.ComponentModel.Win32Exception
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, Nothing)
        End Try
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Runs on the timer thread, so the balloon, the 30-second pause and the wait on the child all
    ''' block only that thread.
    ''' </summary>
    Sub Do_Dump()
        Dim Body As String
        Body = "In 30 Seconds Explorer Changer will begin clearing memory"
        Dim popup As New NotifyBalloon.NotifyIcon
        popup.ShowBalloon(1, "Explorer Changer 2.0", Body, 5000, NotifyBalloon.NotifyIcon.NotifyStyle.Info)
        System.Threading.Thread.Sleep(30000)
        Write.File("empty.exe", Tempdir + "/", True)
        ' Passing True as Wait makes Shell block until the program exits, so the file is no longer
        ' running when it is deleted.
        Shell(Tempdir + "/empty.exe explorer.exe", AppWinStyle.Hide, True)
        IO.File.Delete(Tempdir + "/empty.exe")
    End Sub

    ''' <summary>
    ''' Deletes any file in the temp folder whose name matches a module loaded in an explorer
    ''' process, save one that can't be deleted.
    ''' </summary>
    Sub Do_DLLs()
        Dim myProcesses() As Process
        Dim myProcess As Process
        Dim myModules As ProcessModuleCollection
        Dim i As Integer
        Dim Module_ As ProcessModule
        myProcesses = Process.GetProcessesByName("explorer")
        For Each myProcess In myProcesses
            myModules = myProcess.Modules
            For i = 0 To myModules.Count - 1
                Module_ = myModules(i)
                If IO.File.Exists(Tempdir + "/" + Module_.ModuleName) Then
                    Try
                        IO.File.Delete(Tempdir + "/" + Module_.ModuleName)
                    Catch ex As UnauthorizedAccessException
                        ' A file that is loaded as a module can't be deleted: it stays.
                    End Try
                End If
            Next
        Next
    End Sub

    Private Sub Do_Reset()
        ' MsgBox blocks the timer thread until the user presses OK, so the 30-second countdown
        ' only starts after that.
        MsgBox("In 30 Seconds you taskbar will disapear," + vbCr + vbLf + "Do not Panic", MsgBoxStyle.OKOnly, Nothing)
        Dim Body As String
        Body = "In 30 Seconds you taskbar will disapear"
        Dim popup As New NotifyBalloon.NotifyIcon
        popup.ShowBalloon(1, "Do Not Panic", Body, 5000, NotifyBalloon.NotifyIcon.NotifyStyle.Info)
        System.Threading.Thread.Sleep(30000)
        Do_DLLs()
        Write.File("pv.exe", Tempdir + "/", True)
        ' The waited run of pv.exe is followed by a 2-second pause and then a new explorer
        ' process, started without waiting.
        Shell(Tempdir + "/pv.exe –kf  explorer.exe", AppWinStyle.Hide, True)
        IO.File.Delete(Tempdir + "/pv.exe")
        System.Threading.Thread.Sleep(2000)
        Shell("explorer", AppWinStyle.MinimizedFocus)
        ' A further 30 seconds pass before the same empty.exe run that Do_Dump performs.
        System.Threading.Thread.Sleep(30000)
        Write.File("empty.exe", Tempdir + "/", True)
        Shell(Tempdir + "/empty.exe explorer.exe", AppWinStyle.Hide, True)
        IO.File.Delete(Tempdir + "/empty.exe")

    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Write.Logit("This is a Test log file", "Log", "Log", ".txt", "")
        ' This thread is not a background thread. frmMain_Closed calls End so the process stops
        ' anyway.
        Dim t As New System.Threading.Thread(AddressOf timer_t)
        t.Start()
        Me.Hide()
        Dim Body As String
        Body = "Explorer Changer is running!"
        Dim popup As New NotifyBalloon.NotifyIcon
        popup.ShowBalloon(1, "Explorer Changer 2.0", Body, 15000, NotifyBalloon.NotifyIcon.NotifyStyle.Info)
    End Sub

    Private Sub frmMain_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        End
    End Sub

    Private Sub frmMain_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Hiding the tray icon before End stops the process keeps it from staying in the
        ' notification area.
        Me.tray.Visible = False
    End Sub

    Private Sub tray_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tray.DoubleClick
        Me.Show()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Hide()
    End Sub

    Private Sub timer_t()
        ' With 600000 ms per pass, one round is six ten-minute waits, each followed by Do_Dump and
        ' its own 30-second delay, so about 63 minutes.
        While i <> 6
            System.Threading.Thread.Sleep(600000)
            i = i + 1
            Do_Dump()
        End While
        ' The While loop only exits once i is 6. Do_Reset then follows, and the recursive call
        ' begins the next round from 0.
        If i = 6 Then
            i = 0
            Do_Reset()
            timer_t()
        End If
    End Sub

End Class
