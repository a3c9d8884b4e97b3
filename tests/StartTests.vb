Imports System.Web.Services.Protocols
Imports URMark
Imports Xunit

'Sign-in, registration and browsing, and the service protocol beneath them.
Public Class StartTests
    ''' <summary>
    ''' One Password instance serves every test here, both for DES encryption and for building the
    ''' service connection strings.
    ''' </summary>
    Private ReadOnly myPass As New Password

    <Fact>
    Public Sub SignInLoadsTheUsersLocalAndNetworkFavouritesIntoMainForm()
        Dim UID As String = Stand.User()
        Dim Net As String = Stand.Add("N", "net")
        Dim Loc As String = Stand.Add("L", "loc")
        Stand.Add("N", "other")
        ' The user, the two favourites this user owns and a third network favourite all exist
        ' before MainForm opens, so they can only have come in through sign-in.
        Dim f As MainForm = Stand.Open(UID)
        Assert.Equal(UID, UDate.UN)
        ' The largest local file number is checked to equal 100 times UDate.LocalFN.
        Assert.Equal(100 * UDate.LocalFN, UDate.maxLocalFileNum)
        Assert.Equal("URMark:" & UID, f.NotifyIcon1.Text)
        ' Nodes(0).Nodes(1) is the network frame, and listing it fills the list from the service.
        Assert.Contains(Net, Stand.List(f, f.TreeView1.Nodes(0).Nodes(1)))
        ' The local favourite is looked up by FID in mySet's F01 table and must appear exactly
        ' once.
        Assert.Equal(1, UDate.mySet.Tables("F01").Select("FID='" & Loc & "'").Length)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SignInRefusesAWrongPasswordAndAnUnknownUser()
        Dim UID As String = Stand.User()
        ' An existing user with a wrong password and an unknown name must produce the same single
        ' message.
        For Each Name As String In {UID, "nobody"}
            Stand.Answer(DialogResult.OK)
            Assert.False(Stand.SignIn(Name, "wrong12"))
            Assert.Equal({"用户名或密码错误！"}, Stand.Said)
        Next
        'the service out of reach: the message tells of the failure
        Dim Url As String = URMark.My.Settings.URMark_bramenix_com_Service
        ' Port 1 on the loopback address takes no connections, so the service call fails. The real
        ' URL is put back before the message is checked.
        URMark.My.Settings("URMark_bramenix_com_Service") = "http://127.0.0.1:1/urmark/Service.asmx"
        Stand.Answer(DialogResult.OK)
        Assert.False(Stand.SignIn(UID, "secret1"))
        URMark.My.Settings("URMark_bramenix_com_Service") = Url
        Assert.StartsWith("数据更新失败", Stand.Said.Single)
    End Sub

    ''' <summary>
    ''' Fills the registration form with a password typed twice, queues a Yes answer and clicks
    ''' Button1. The form is returned so the caller can use IsDisposed to tell whether the
    ''' registration was accepted.
    ''' </summary>
    Private Function Register(ByVal UID As String) As Register
        Dim r As New Register
        r.Show()
        r.TextBox1.Text = UID
        r.TextBox2.Text = "secret1"
        r.TextBox3.Text = "secret1"
        r.TextBox4.Text = "Tester"
        r.TextBox5.Text = "t@example.cn"
        Stand.Answer(DialogResult.Yes)
        r.Button1.PerformClick()
        Return r
    End Function

    <Fact>
    Public Sub RegisterMakesTheUserOnTheServerAndLocallyAndRefusesTakenOrShortNames()
        Dim UID As String = "new" & Stand.Port
        Assert.True(Register(UID).IsDisposed)
        ' The server database, reached through ServiceStr, and the local Access database must each
        ' hold exactly one row for the new user.
        Assert.Equal(1, New DataBase("SQL").GetInt("P01", "Count(*)", "UID='" & UID & "'", myPass.ServiceStr("０读用户存在")))
        Assert.Equal(1, New DataBase("Access").GetInt("P01", "Count(*)", "UID='" & UID & "'", UDate.myConStr))
        Assert.Equal(UID, URMark.My.MyProject.Forms.Login.ComboBox1.Text)

        ' The same UID registered a second time leaves the form open.
        Assert.False(Register(UID).IsDisposed)
        Assert.Contains("此用户名已存在!请换其他的用户名再试!", Stand.Said)
        ' "ab" has two characters, which is below the length rule.
        Assert.False(Register("ab").IsDisposed)
        Assert.Equal({"用户名的长度必须大于3!"}, Stand.Said)
    End Sub

    <Fact>
    Public Sub TVSelectListsTheRowsOfTheSelectedFrame()
        Dim UID As String = Stand.User()
        Dim Loc As String = Stand.Add("L", "loc", "I")
        Dim Net As String = Stand.Add("N", "net")
        Dim f As MainForm = Stand.Open(UID)
        Dim L() As String = Stand.List(f, f.TreeView1.Nodes(0).Nodes(0))
        Assert.Contains(Loc, L)
        Assert.DoesNotContain(Net, L)
        ' After the local frame is selected, the list carries the frame letter "L" in its Tag.
        Assert.Equal("L", f.ListView1.Tag)
        'the IE frame lists what is linked to the IE set in use, from any frame
        Assert.Contains(Loc, Stand.List(f, f.TreeView1.Nodes(1)))
        Assert.DoesNotContain(Net, Stand.List(f, f.TreeView1.Nodes(1)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DesRoundTripsWithItsKeyAndPassOutHalvesTheKey()
        ' PassOut turns myKey into an 8-character key and returns "ERR" for "odd".
        Dim Key As String = myPass.PassOut(UDate.myKey)
        Assert.Equal(8, Key.Length)
        Assert.Equal("ERR", myPass.PassOut("odd"))
        Dim Secret As String = myPass.DesIn("select * from P01 where UID='甲'", Key)
        Assert.Equal("select * from P01 where UID='甲'", myPass.DesOut(Secret, Key))
        ' Decrypting with any other 8-character key must not give back the plain text.
        Assert.NotEqual("select * from P01 where UID='甲'", myPass.DesOut(Secret, "ABCDEFGH"))
    End Sub

    'The service takes a call only with a CheckStr made from a token that it issued, once; ops that begin
    'with １ only for a user in P01.
    <Fact>
    Public Sub ServiceRefusesACheckStrItDidNotIssueOrThatWasUsedOrOfAnUnknownUser()
        Dim Key As String = myPass.PassOut(UDate.myKey)
        Dim s As New bramenix.com.Service
        Dim SqlStr As String = myPass.DesIn("select count(*) from UMSys", Key)
        ' A CheckStr is the DES encryption of the token, the op and the user name joined in that
        ' order.
        Dim Check = Function(T As String, Op As String, UN As String) myPass.DesIn(T & Op & UN, Key)
        ' A token comes from Requisition called with an encrypted request, and the reply is
        ' decrypted with the same key.
        Dim Issued = Function() myPass.DesOut(s.Requisition(myPass.DesIn("URABCDE", Key)), Key)

        Assert.Throws(Of SoapException)(Function() s.GetIni(SqlStr, Check("ABCDEFGHIJ", "０读系统设置", "")))
        Dim Token As String = Issued()
        ' A fresh token is accepted once, and the count from UMSys is 1.
        Assert.Equal(1, s.GetIni(SqlStr, Check(Token, "０读系统设置", "")))
        Assert.Throws(Of SoapException)(Function() s.GetIni(SqlStr, Check(Token, "０读系统设置", "")))
        ' Even with a fresh token, an op beginning with １ is refused for a user who is not in P01.
        Assert.Throws(Of SoapException)(Function() s.GetIni(SqlStr, Check(Issued(), "１读文件数据", "nobody")))
    End Sub
End Class
