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
    Private Shared OnDialog As Queue(Of Action(Of Form))
    Private Shared Handed As New List(Of Form)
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

    Private Shared ReadOnly myPass As New URMark.Password
    Private Shared Count As Integer

    'A new user on the server (password "secret1"), who is also UDate.UN from now on.
    Public Shared Function User() As String
        Count += 1
        URMark.UDate.UN = "user" & Count & Port
        Assert.True(New URMark.DataBase("SQL").ExecuteNonQuery("insert into P01 (UID,UName,UPass,MaxFileNum,UState,SaveSite,MainPage,KillLinks) values ('" &
            URMark.UDate.UN & "','Tester','" & myPass.DesIn("secret1", myPass.PassOut(URMark.UDate.myKey)) & "',100,'Normal','N','http://www.homepage.example/',-1)", myPass.ServiceStr("０注册新用户")).Result)
        Return URMark.UDate.UN
    End Function

    'A favourite (or, of Type D, a folder) of frame Frame and IE link FIDIE1 for that user: on the server for
    'N and B, else in the local database.
    Public Shared Function Add(ByVal Frame As String, ByVal Name As String, Optional ByVal FIDIE1 As String = "", Optional ByVal Type As String = "F") As String
        Count += 1
        Dim FID As String = Frame & Count & URMark.UDate.UN
        Dim Values As String = "'" & FID & "','" & Name & "','http://" & Name & ".example/','" & Type & "','" & Frame & "','" & FIDIE1 & "','',''"
        If Frame = "N" Or Frame = "B" Then
            Assert.True(New URMark.DataBase("SQL").ExecuteNonQuery("insert into F01 (UID,FID,FName,FUrl,Type,FrameID,FIDIE1,FIDIE2,FIDIE3) values ('" &
                URMark.UDate.UN & "'," & Values & ")", myPass.ServiceStr("１加文件数据")).Result)
        Else
            Assert.True(New URMark.DataBase("Access").ExecuteNonQuery("insert into F01 (FID,FName,FUrl,Type,FrameID,FIDIE1,FIDIE2,FIDIE3) values (" &
                Values & ")", URMark.UDate.myConStr).Result)
        End If
        Return FID
    End Function

    'Signs UID in with Pass through Login, as its 登录 button does.
    Public Shared Function SignIn(ByVal UID As String, ByVal Pass As String) As Boolean
        Dim l As New URMark.Login
        l.ComboBox1.Text = UID
        l.TextBox6.Text = Pass
        Return l.SignIn()
    End Function

    'Signs UID in and shows MainForm, as Sub Main does.
    Public Shared Function Open(ByVal UID As String) As URMark.MainForm
        Assert.True(SignIn(UID, "secret1"))
        Dim f As New URMark.MainForm
        f.Show()
        Return f
    End Function

    'The FIDs that ListView1 lists once node is selected as TreeView1.Click selects it.
    Public Shared Function List(ByVal f As URMark.MainForm, ByVal node As TreeNode) As String()
        f.TreeView1.SelectedNode = node
        f.TVSelect()
        Return f.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)).ToArray
    End Function

    'Selects the item FID in the list of node, as a click does.
    Public Shared Sub Pick(ByVal f As URMark.MainForm, ByVal node As TreeNode, ByVal FID As String)
        List(f, node)
        f.ListView1.Items.Cast(Of ListViewItem).Single(Function(i) CStr(i.Tag) = FID).Selected = True
    End Sub

    'Answers every MsgBox shown from now on this thread with r, and keeps their texts in Said; each other
    'modal form shown, in turn, is handed to the next of Dialogs.
    Public Shared Sub Answer(ByVal r As DialogResult, ByVal ParamArray Dialogs() As Action(Of Form))
        If Clock IsNot Nothing Then Clock.Dispose()
        Said.Clear()
        Reply = r
        OnDialog = New Queue(Of Action(Of Form))(Dialogs)
        Clock = New Timer
        Clock.Interval = 50
        Clock.Start()
    End Sub

    'Types Text into an InputBox and presses its OK.
    Public Shared Function Type(ByVal Text As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of TextBox).First.Text = Text
                   CType(f.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    Private Shared Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.GetType.Name = "MessageBoxForm" Then
                Said.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = Reply
            ElseIf f.Modal AndAlso OnDialog.Count > 0 AndAlso Not Handed.Contains(f) Then
                Handed.Add(f)
                f.BeginInvoke(OnDialog.Dequeue, f)
            End If
        Next
    End Sub
End Class
