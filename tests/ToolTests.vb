Imports URMark
Imports Xunit

'Password change, automatic login and settings, through MainForm's Tools menu.
Public Class ToolTests
    ''' <summary>
    ''' The DES key and the service strings used to check stored values come from this instance.
    ''' </summary>
    Private ReadOnly myPass As New Password

    <Fact>
    Public Sub PasswordChangeSignsInWithTheNewPasswordAndRefusesATooShortOne()
        Dim UID As String = Stand.User()
        Dim f As MainForm = Stand.Open(UID)
        ' With "abc" typed, the dialog stops after one entry and shows the length rule of 6 to 15
        ' characters.
        Stand.Answer(DialogResult.OK, Stand.Type("abc"))
        f.密码修改ToolStripMenuItem.PerformClick()
        Assert.Equal({"密码长度应为6-15位"}, Stand.Said)

        ' The new password is typed twice, as entry and confirmation.
        Stand.Answer(DialogResult.OK, Stand.Type("newpass1"), Stand.Type("newpass1"))
        f.密码修改ToolStripMenuItem.PerformClick()
        Assert.Equal({"密码修改成功！"}, Stand.Said)
        Assert.True(Stand.SignIn(UID, "newpass1"))
        ' The local P01 row stores the new password DES-encrypted under the key from
        ' PassOut(myKey).
        Assert.Equal(myPass.DesIn("newpass1", myPass.PassOut(UDate.myKey)), New DataBase("Access").GetStr("P01", "UPass", "UID='" & UID & "'", UDate.myConStr))
        Stand.Answer(DialogResult.OK)
        ' After the change, the old password fails.
        Assert.False(Stand.SignIn(UID, "secret1"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AutomaticLoginSignsTheUserInAtTheNextStart()
        Dim UID As String = Stand.User()
        Dim f As MainForm = Stand.Open(UID)
        f.自动登录AToolStripMenuItem.PerformClick()
        Assert.True(f.自动登录AToolStripMenuItem.Checked)
        f.Dispose()
        ' UN is cleared so that only the automatic login can fill it. Login must close itself with
        ' OK as soon as it is shown.
        UDate.UN = ""
        Dim l As New Login
        l.Show()
        Assert.Equal(DialogResult.OK, l.DialogResult)
        Assert.Equal(UID, UDate.UN)
        l.Dispose()

        f = New MainForm
        f.Show()
        ' A new MainForm reads the setting back as checked.
        Assert.True(f.自动登录AToolStripMenuItem.Checked)
        f.自动登录AToolStripMenuItem.PerformClick()
        ' Clicking the menu item again must leave no P01 row with AutoLogin=1.
        Assert.Equal(0, New DataBase("Access").GetInt("P01", "Count(*)", "AutoLogin=1", UDate.myConStr))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SettingsSaveTheUsersMainPageSaveSiteAndKillLinks()
        Dim UID As String = Stand.User()
        Dim f As MainForm = Stand.Open(UID)
        ' Answering No and typing a main page should save SaveSite as "N" and KillLinks as 0.
        Stand.Answer(DialogResult.No, Stand.Type("http://mine.example/"))
        f.设置ToolStripMenuItem.PerformClick()
        Assert.Equal("设置已保存。", Stand.Said.Last)
        Dim ds As New DataSet
        ' The stored values are read back from the server through the op "１读用户信息", not from the
        ' local database.
        Assert.True(New DataBase("SQL").Fill("Select * from P01 where UID='" & UID & "'", ds, "P01", myPass.ServiceStr("１读用户信息")))
        Assert.Equal("http://mine.example/", ds.Tables("P01").Rows(0)("MainPage"))
        Assert.Equal("N", ds.Tables("P01").Rows(0)("SaveSite"))
        Assert.Equal(0, CInt(ds.Tables("P01").Rows(0)("KillLinks")))
        f.Dispose()
    End Sub
End Class
