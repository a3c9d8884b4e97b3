''' <summary>
''' Signs a user in: the server's P01 row for the chosen UID must exist and its UPass must match the
''' typed password after DesIn. On load, the combo box lists every UID in the local Access P01
''' table. Any user marked AutoLogin there gets its stored password filled in and SignIn called,
''' closing the form with OK on success. Button1 does the same by hand. SignIn fills UDate's session
''' fields, records a new user in the local P01, then rebuilds UDate.mySet's F01 from local rows
''' followed by the user's server rows.
''' </summary>
Public Class Login
    Dim myPass As New Password

    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '列出在本机登记过的用户
        Dim ds As New DataSet
        Dim a As New DataBase("Access")
        a.Fill("Select * from P01", ds, "P01", UDate.myConStr)
        For Each r As DataRow In ds.Tables("P01").Rows
            ComboBox1.Items.Add(r("UID").ToString)
        Next
        '自动登录的用户不必再输入密码
        For Each r As DataRow In ds.Tables("P01").Select("AutoLogin = True")
            ComboBox1.Text = r("UID").ToString
            ' The locally stored UPass goes through DesOut with the key from UDate.myKey. SignIn
            ' then passes the box text through DesIn with the same key before comparing it with
            ' the server's UPass.
            TextBox6.Text = myPass.DesOut(r("UPass").ToString, myPass.PassOut(UDate.myKey))
            If SignIn() Then Me.DialogResult = DialogResult.OK
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If SignIn() Then Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Register.Show()
    End Sub

    '核对用户和密码(服务器 P01)，填写会话数据，读入本地和网络收藏(F01)
    Friend Function SignIn() As Boolean
        ComboBox1.Text = Trim(ComboBox1.Text)
        Dim d As New DataBase("SQL")
        Dim a As New DataBase("Access")
        Dim ds As New DataSet
        If Not d.Fill("Select * from P01 where UID='" & Replace(ComboBox1.Text, "'", "''") & "'", ds, "P01", myPass.ServiceStr("０读用户信息")) Then Return False
        ' A missing UID and a wrong password give the same message and both leave the form open
        ' with focus on the password box.
        If ds.Tables("P01").Rows.Count = 0 OrElse ds.Tables("P01").Rows(0)("UPass").ToString <> myPass.DesIn(TextBox6.Text, myPass.PassOut(UDate.myKey)) Then
            MsgBox("用户名或密码错误！", MsgBoxStyle.Exclamation, "登录失败")
            TextBox6.Focus()
            Return False
        End If
        With ds.Tables("P01").Rows(0)
            UDate.UN = .Item("UID").ToString
            UDate.UState = .Item("UState").ToString
            UDate.MaxFileNum = .Item("MaxFileNum")
            If UDate.UState = "PayUser" Then
                ' Paying users replace MaxFileNum with BaseFileNum plus RegSps, for example 100 +
                ' 50 = 150.
                UDate.MaxFileNum = UDate.BaseFileNum + .Item("RegSps")
                UDate.CloseTime = .Item("CloseTime")
            End If
        End With
        ' With MaxFileNum 150 and LocalFN 2 the local store may hold 300 rows.
        UDate.maxLocalFileNum = UDate.MaxFileNum * UDate.LocalFN
        '本机的 P01 记下在这里登录过的用户
        If a.GetInt("P01", "Count(*)", "UID='" & Replace(UDate.UN, "'", "''") & "'", UDate.myConStr) = 0 Then
            ' The fourth value is LocalFN, written into the local MaxFileNum column, not the
            ' server's MaxFileNum.
            a.Insert("P01", "UID,UPass,UName,MaxFileNum", "'" & Replace(UDate.UN, "'", "''") & "','" & Replace(ds.Tables("P01").Rows(0)("UPass").ToString, "'", "''") & "','" & _
                Replace(ds.Tables("P01").Rows(0)("UName").ToString, "'", "''") & "'," & UDate.LocalFN, UDate.myConStr)
        End If
        ' Dropping the old F01 first keeps rows from an earlier sign-in out of the new session.
        If UDate.mySet.Tables.Contains("F01") Then UDate.mySet.Tables.Remove("F01")
        If Not a.Fill("Select * from F01", UDate.mySet, "F01", UDate.myConStr) Then
            MsgBox(a.ErrMsg)
            Return False
        End If
        ' Server rows are added to the same F01 after the local ones. This fill's result is the
        ' sign-in result, so a failure here returns False with the session fields already set.
        Return d.Fill("Select * from F01 where UID='" & Replace(UDate.UN, "'", "''") & "'", UDate.mySet, "F01", myPass.ServiceStr("１读文件数据"))
    End Function
End Class
