''' <summary>
''' Stand-in for explorer, the Windows shell: it stays up until it is ended. Its build bundles it
''' into a native program named explorer, so that it shows as a process of that name and
''' Shell("explorer") finds it on PATH.
''' </summary>
Module Explorer
    Sub Main()
        System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite)
    End Sub
End Module
