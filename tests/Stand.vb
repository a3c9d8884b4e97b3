Imports System.IO
Imports System.Reflection
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'What every test stands on: the stand-in server (on the port of urmark's service setting, with a fresh
'database and files folder), a fresh local database, and answers to the MsgBoxes the program shows.
Public Class Stand
    Public Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "urmark-tests-" & Process.GetCurrentProcess.Id)
    Public Shared ReadOnly Files As String = Path.Combine(Dir, "files")
    Public Shared ReadOnly Server As StubServer.StubServer
    Public Shared ReadOnly Property Port As Integer
        Get
            Return New Uri(URMark.My.Settings.URMark_bramenix_com_Service).Port
        End Get
    End Property
    Public Shared Said As New List(Of String)
    Private Shared Reply As DialogResult
    Private Shared WithEvents Clock As Timer

    Shared Sub New()
        'the service address that urmark.exe.config gives (Mono reads no config of urmark's in this domain)
        URMark.My.Settings("URMark_bramenix_com_Service") = XDocument.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "urmark.exe.config")).Descendants("value").First.Value
        Directory.CreateDirectory(Files)
        Server = New StubServer.StubServer(Port, Files, Path.Combine(Dir, "service.db"))
        Dim mdb As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "URMark.mdb")
        File.Delete(mdb)
        URMark.UDate.myConStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mdb
        Assert.True(URMark.SubMain.LoadBase())
    End Sub

    'Answers every MsgBox shown from now on this thread with r, and keeps their texts in Said.
    Public Shared Sub Answer(ByVal r As DialogResult)
        If Clock IsNot Nothing Then Clock.Dispose()
        Said.Clear()
        Reply = r
        Clock = New Timer
        Clock.Interval = 50
        Clock.Start()
    End Sub

    Private Shared Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.GetType.Name = "MessageBoxForm" Then
                Said.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = Reply
            End If
        Next
    End Sub
End Class
