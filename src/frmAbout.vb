''' <summary>
''' About form that shows the program version in Label1 when loaded. It opens web pages from its
''' link labels and closes itself from its button.
''' </summary>
Public Class frmAbout

    Public Sub New()
        MyBase.New()

        'Needed for Windows Form Designer support
        System.Windows.Forms.Application.EnableVisualStyles()
        InitializeComponent()

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The page opens in the default browser; where none opens it, the reason is shown.
        Try
            Process.Start("http://www.lanravik.com")
        Catch ex As System.ComponentModel.Win32Exception
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, Nothing)
        End Try
    End Sub
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Shell starts this fixed browser path with the page as its argument and returns at once
        ' without waiting for the browser.
        Shell("C:\Program Files\Internet Explorer\IEXPLORE.EXE http://www.iexbeta.com", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Shell("C:\Program Files\Internet Explorer\IEXPLORE.EXE http://www.microbeta.net", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Trim strips any whitespace around the assembly's product version before it is joined to
        ' the label text.
        Label1.Text = "Explorer Changer Version " & Application.ProductVersion.Trim
    End Sub
End Class
