Imports System.IO
Imports System.Reflection
Imports Xunit

'update.exe, run as a program of its own against the stand-in server.
Public Class UpdateTests
    Private Shared ReadOnly UpdateDir As String = Path.Combine(Stand.Files, "urmark", "files", "update")

    'A program folder holding update.exe (and, as urmark.exe, a script that leaves a mark when started).
    Private Shared Function Program() As String
        Dim p As String = Path.Combine(Stand.Dir, "program" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(p)
        Directory.CreateDirectory(UpdateDir)
        For Each f As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            If Path.GetFileName(f).StartsWith("update.exe") OrElse Path.GetFileName(f).StartsWith("System.") Then File.Copy(f, Path.Combine(p, Path.GetFileName(f)))
        Next
        File.WriteAllText(Path.Combine(p, "urmark.exe"), "#!/bin/sh" & vbLf & "touch started" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(p, "urmark.exe")).WaitForExit()
        Return p
    End Function

    Private Shared Function Run(ByVal p As String, ByVal manifest As String) As Process
        File.WriteAllText(Path.Combine(UpdateDir, "update.txt"), manifest)
        Dim i As New ProcessStartInfo("mono", "update.exe")
        i.WorkingDirectory = p
        i.UseShellExecute = False
        i.EnvironmentVariables("MONO_IOMAP") = "all"
        i.EnvironmentVariables("http_proxy") = "http://127.0.0.1:" & Stand.Port
        Return Process.Start(i)
    End Function

    <Fact>
    Public Sub UpdateDownloadsEveryFileIntoTheProgramFolderAndStartsURMark()
        Dim p As String = Program()
        File.WriteAllText(Path.Combine(UpdateDir, "a.txt"), "one")
        File.WriteAllText(Path.Combine(UpdateDir, "b.dat"), "two")
        Dim u As Process = Run(p, "Ver=20070101" & vbCrLf & "FileNumber=2" & vbCrLf &
            "File1=http://www.updates.example/urmark/files/update/a.txt" & vbCrLf & "FileName1=a.txt" & vbCrLf &
            "File2=http://www.updates.example/urmark/files/update/b.dat" & vbCrLf & "FileName2=b.dat" & vbCrLf)
        Assert.True(u.WaitForExit(60000))
        Assert.Equal("one", File.ReadAllText(Path.Combine(p, "a.txt")))
        Assert.Equal("two", File.ReadAllText(Path.Combine(p, "b.dat")))
        Assert.True(File.Exists(Path.Combine(p, "started")))
    End Sub

    <Fact>
    Public Sub UpdateRefusesANameThatLeavesTheFolderAndDownloadsNothing()
        Dim p As String = Program()
        File.WriteAllText(Path.Combine(UpdateDir, "a.txt"), "one")
        Dim u As Process = Run(p, "Ver=20070101" & vbCrLf & "FileNumber=1" & vbCrLf &
            "File1=http://www.updates.example/urmark/files/update/a.txt" & vbCrLf & "FileName1=..\..\a.txt" & vbCrLf)
        'the refusal is a MsgBox in update.exe's window, shown once the manifest is in
        Stops(u, Path.Combine(p, "update.ini"))
        Assert.Empty(Directory.GetFiles(Path.Combine(p, "update")))
        Assert.False(File.Exists(Path.Combine(Stand.Dir, "a.txt")))
        Assert.False(File.Exists(Path.Combine(p, "started")))
    End Sub

    <Fact>
    Public Sub UpdateKeepsTheProgramFileWhenItsDownloadFails()
        Dim p As String = Program()
        File.WriteAllText(Path.Combine(p, "a.txt"), "old")
        Dim u As Process = Run(p, "Ver=20070101" & vbCrLf & "FileNumber=1" & vbCrLf &
            "File1=http://www.updates.example/urmark/files/update/missing.txt" & vbCrLf & "FileName1=a.txt" & vbCrLf)
        'the failure is a MsgBox in update.exe's window, shown once the download has ended
        Stops(u, Path.Combine(p, "update", "a.txt"))
        Assert.Equal("old", File.ReadAllText(Path.Combine(p, "a.txt")))
        Assert.False(File.Exists(Path.Combine(p, "started")))
    End Sub

    'Waits until update.exe has written f, then a little more: it must still be showing its message.
    Private Shared Sub Stops(ByVal u As Process, ByVal f As String)
        For n As Integer = 1 To 100
            If File.Exists(f) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Threading.Thread.Sleep(3000)
        Assert.False(u.HasExited)
        u.Kill()
    End Sub

    'GetFileStr: the value after "name=" (the name in any case); "" when no line starts with the name.
    <Fact>
    Public Sub GetFileStrReadsAValueByName()
        Dim f As String = Path.Combine(Stand.Dir, "manifest.txt")
        File.WriteAllText(f, "Ver=1" & vbCrLf & " FileName1=a.txt " & vbCrLf)
        Dim form As New update.Form1
        Assert.Equal("a.txt", form.GetFileStr(f, "FileName1"))
        Assert.Equal("", form.GetFileStr(f, "FileName2"))
    End Sub

    'IsInsideFolder: a plain name stays inside, a climbing one does not.
    <Fact>
    Public Sub IsInsideFolderRefusesNamesThatLeaveTheFolder()
        Dim m As MethodInfo = GetType(update.Form1).GetMethod("IsInsideFolder", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim form As New update.Form1
        Assert.True(CBool(m.Invoke(form, New Object() {Stand.Dir, "A.TXT"})))
        Assert.False(CBool(m.Invoke(form, New Object() {Stand.Dir, "..\A.TXT"})))
    End Sub
End Class
