' Writes files to disk: it copies an embedded resource into a folder, puts the current directory
' in place of the %App_Path% placeholder in a text file, creates empty files and appends
' timestamped log lines. Each path joins location, name and extension directly, so a non-empty
' location must already end with a path separator.
Imports System.IO
Imports System.Reflection

Public Class Write
    '-----------------------------   This Sub Writes a file from my Resorces  --------------------------------------
    Public Sub File(ByVal Name As String, ByVal Location As String, Optional ByVal Temp As Boolean = False)
        Dim asm As Assembly = Assembly.GetExecutingAssembly()
        ' If no resource has this prefixed name, the stream is Nothing and the next lines throw.
        Dim strmProgram As Stream = asm.GetManifestResourceStream("Explorer_Changer_2._0." & Name)
        Dim strmreader As New BinaryReader(strmProgram)

        Dim Contents As Byte() = strmreader.ReadBytes(CInt(strmProgram.Length))
        strmreader.Close()
        Dim SysWriter As FileStream
        ' FileMode.Create overwrites any existing file with the resource bytes.
        SysWriter = New FileStream(Location & Name, FileMode.Create)
        SysWriter.Write(Contents, 0, Contents.Length)
        SysWriter.Flush()
        SysWriter.Close()
    End Sub

    Public Sub ReplaceString(ByVal Name As String, ByVal Location As String, ByVal text As String, ByRef ReplaceString As String, ByVal txt1 As RichTextBox)
        Dim sr0 = New StreamReader(Location + Name)
        Dim all = sr0.ReadToEnd
        txt1.Text = all
        sr0.Close()
        ' The text box shows the substituted text, which is then written back over the same file.
        txt1.Text = Replace(all, "%App_Path%", Environment.CurrentDirectory)
        all = txt1.Text
        Dim sw0 = New StreamWriter(Location + Name)
        sw0.Write(all)
        sw0.Flush()
        sw0.Close()
    End Sub
    '------------------------------  This makes a blank file  -------------------------------------------------------
    Public Sub Makefile(ByVal Name As String, ByVal Extention As String, Optional ByVal Location As String = "")
        Dim SysWriter = New StreamWriter(Location + Name + Extention)
        SysWriter.Write("")
        SysWriter.Flush()
        SysWriter.Close()
    End Sub
    '------------------------------  Makes a log  -------------------------------------------------------------------
    Public Sub Logit(ByVal Text As String, ByVal Name As String, Optional ByVal Value As String = "Log", Optional ByVal Extention As String = ".txt", Optional ByVal Location As String = "")
        ' Append creates the log if it is missing; for example, Text "  done " gives the line
        ' "Log", the current time, then "done".
        Dim fs As New FileStream(Location + Name + Extention, FileMode.Append)
        Dim LogFile As New StreamWriter(fs)
        LogFile.WriteLine(Value & " " & Now & " " & Trim(Text))
        LogFile.Close()
        fs.Close()
    End Sub
End Class
