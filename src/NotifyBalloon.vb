Namespace NotifyBalloon
    ''' <summary>
    ''' Shows a balloon from a tray icon of its own. The icon lives on a thread of its own that keeps
    ''' its messages going, so the caller may sleep right after; it is removed once the timeout is up.
    ''' </summary>
    Public Class NotifyIcon
        Public Enum NotifyStyle
            Info = ToolTipIcon.Info
        End Enum

        Public Sub ShowBalloon(ByVal id As Integer, ByVal title As String, ByVal text As String, ByVal timeout As Integer, ByVal style As NotifyStyle)
            Dim t As New System.Threading.Thread(Sub() Show(title, text, timeout, style))
            t.IsBackground = True
            t.Start()
        End Sub

        Private Sub Show(ByVal title As String, ByVal text As String, ByVal timeout As Integer, ByVal style As NotifyStyle)
            Dim icon As New System.Windows.Forms.NotifyIcon
            Dim shown As Date = Now
            ' An icon still up when the program ends goes with it; its finalizer would fail under Mono.
            GC.SuppressFinalize(icon)
            icon.Icon = System.Drawing.SystemIcons.Information
            icon.Visible = True
            icon.ShowBalloonTip(timeout, title, text, CType(style, ToolTipIcon))
            Do While Now < shown.AddMilliseconds(timeout)
                Application.DoEvents()
                System.Threading.Thread.Sleep(50)
            Loop
            icon.Dispose()
        End Sub
    End Class
End Namespace
