Imports System
Imports System.IO
Imports System.Data.SqlClient

Public Class Register
    ''' <summary>
    ''' Offset of the cursor inside the form at the moment the left or any button went down; the
    ''' move handler subtracts it so the grabbed point stays under the cursor while the borderless
    ''' form is dragged.
    ''' </summary>
    Dim M_x, M_y As Integer
    ''' <summary>
    ''' True only between MouseDown and MouseUp, so plain hovering never moves the form.
    ''' </summary>
    Dim M_Down As Boolean
    Dim myPass As New Password
    Private Sub BQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BQuit.Click
        ' Hides rather than closes, so the form instance and its typed values survive for the next
        ' showing.
        Me.Hide()
    End Sub

    Private Sub Register_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows the same upper bound that the length check in the register handler enforces.
        Label17.Text = "登录密码,6-" & UDate.PWLong & "位"
    End Sub

    Private Sub Register_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        M_Down = True
        M_x = e.X
        M_y = e.Y
    End Sub

    Private Sub Register_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If M_Down = True Then
            ' Example: pressed at (10,5) inside the form, cursor now at screen (300,200), so Left
            ' becomes 290 and Top 195.
            Left = Me.PointToScreen(New Point(e.X, e.Y)).X - M_x
            Top = Me.PointToScreen(New Point(e.X, e.Y)).Y - M_y
        End If
    End Sub

    Private Sub Register_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        M_Down = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim DataMark As String
        ' Trimmed values are written back, so both the confirmation text and every insert use the
        ' trimmed input.
        TextBox1.Text = Trim(TextBox1.Text)
        TextBox2.Text = Trim(TextBox2.Text)
        TextBox3.Text = Trim(TextBox3.Text)
        TextBox4.Text = Trim(TextBox4.Text)
        TextBox5.Text = Trim(TextBox5.Text)
        ' The SQL connection holds the authoritative user table and counter; the Access one
        ' receives a local copy only after the SQL insert succeeds.
        Dim myData1 As New DataBase("SQL")
        Dim myData2 As New DataBase("Access")
        ' Names of 3 or more characters pass this check.
        If Len(TextBox1.Text) < 3 Then
            MsgBox("用户名的长度必须大于3!", vbOKOnly + vbExclamation, "填写未完成")
            TextBox1.Focus()
            Exit Sub
        Else
            For Each Chr As Char In TextBox1.Text
                ' And binds tighter than Or, so only 0-9, A-Z and a-z are accepted; for example
                ' '_' (95) falls in the 90-97 gap and is rejected.
                If Asc(Chr) < 48 Or Asc(Chr) > 57 And Asc(Chr) < 65 Or (Asc(Chr) > 90 And Asc(Chr) < 97) Or Asc(Chr) > 122 Then
                    MsgBox("用户名只能为字母或数字!", vbOKOnly + vbExclamation, "用户名填写有误")
                    TextBox1.Focus()
                    TextBox1.SelectAll()
                    Exit Sub
                End If
            Next
            ' Accepted lengths run from 6 to PWLong inclusive.
            If Len(TextBox2.Text) < 6 Or Len(TextBox2.Text) > UDate.PWLong Then
                MsgBox("密码长度应在6-" & UDate.PWLong & "位之间!", vbOKOnly + vbExclamation, "填写未完成")
                TextBox2.Focus()
                Exit Sub
            ElseIf TextBox2.Text <> TextBox3.Text Then
                MsgBox("两次密码填写不相同，请重新输入！", vbOKOnly + vbExclamation, "密码填写有误")
                TextBox2.SelectAll()
                TextBox2.Focus()
                Exit Sub
            ElseIf TextBox4.Text = "" Then
                MsgBox("请填写真实姓名!", vbOKOnly + vbExclamation, "填写未完成")
                TextBox4.Focus()
                Exit Sub
            ElseIf TextBox5.Text = "" Then
                MsgBox("请填写邮箱!", vbOKOnly + vbExclamation, "填写未完成")
                TextBox5.Focus()
                Exit Sub
            ElseIf Len(TextBox5.Text) < 5 Then
                MsgBox("邮箱地址填写有误，请填写真实信息！", vbOKOnly + vbExclamation, "邮箱填写有误")
                TextBox5.SelectAll()
                TextBox5.Focus()
                Exit Sub
            Else
                DataMark = "您注册的信息如下:              " & vbCrLf & vbCrLf
                DataMark = DataMark & "用户名:       " & TextBox1.Text & vbCrLf & vbCrLf
                DataMark = DataMark & "密码:         " & "隐藏" & vbCrLf & vbCrLf
                DataMark = DataMark & "真实姓名:     " & TextBox4.Text & vbCrLf & vbCrLf
                DataMark = DataMark & "邮箱:         " & TextBox5.Text & vbCrLf & vbCrLf
                DataMark = DataMark & vbCrLf & "确认注册吗?"

                ' Anything but Yes abandons the registration with nothing written.
                If MsgBox(DataMark, vbQuestion + vbYesNo, "请确认信息") <> vbYes Then
                    Exit Sub
                End If
                ' The duplicate check happens only after confirmation and against the SQL table,
                ' so a name existing only in the local Access table is not blocked here.
                If myData1.GetInt("P01", "Count(*)", "UID='" & TextBox1.Text & "'", myPass.ServiceStr("０读用户存在")) > 0 Then
                    MsgBox("此用户名已存在!请换其他的用户名再试!", vbOKOnly + vbExclamation, "用户名已存在")
                    TextBox1.Focus()
                Else
                    ' The password is stored encrypted with DesIn under the key from PassOut, name
                    ' and mail have single quotes doubled, and MaxFileNum starts at StartFN from
                    ' the first UMSys row.
                    Dim MyReturn1 As ReturnStr = myData1.ExecuteNonQuery("insert into P01 (UID,UName,UPass,MaxFileNum,UMail,RegTime,UState,LogCount,SaveSite,MainPage,KillLinks) values('" & _
                           TextBox1.Text & "','" & _
                           Replace(TextBox4.Text, "'", "''") & "','" & _
                           myPass.DesIn(TextBox2.Text, myPass.PassOut(UDate.myKey)) & "'," & _
                           UDate.mySet.Tables("UMSys").Rows(0)("StartFN") & ",'" & _
                           Replace(TextBox5.Text, "'", "''") & "',getdate()," & _
                           "'Normal',0,'N','http://www.homepage.example/',-1)", myPass.ServiceStr("０注册新用户"))
                    If MyReturn1.Result = False Then
                        MsgBox("注册失败!请检查网络后重试!", vbOKOnly + vbExclamation, "注册失败")
                    Else
                        ' Runs only after a successful insert; if it fails the user row stays and
                        ' only the message is shown.
                        Dim MyReturn2 As ReturnStr = myData1.ExecuteNonQuery("update UMSys set UserCount=UserCount+1 where Used=1 ", myPass.ServiceStr("０改用户统计"))
                        If MyReturn2.Result = False Then
                            MsgBox(MyReturn2.Msg, vbOKOnly)
                        End If
                        ' Mirrors the account locally, updating an existing row with the same UID
                        ' or inserting a new one, always with MaxFileNum 10.
                        If myData2.GetInt("P01", "Count(*)", "UID='" & TextBox1.Text & "'", UDate.myConStr) > 0 Then
                            MyReturn2 = myData2.ExecuteNonQuery("update P01 set UID='" & TextBox1.Text & "',UPass='" & myPass.DesIn(TextBox2.Text, myPass.PassOut(UDate.myKey)) & "',UName='" & Replace(TextBox4.Text, "'", "''") & "',MaxFileNum=10 where UID='" & TextBox1.Text & "'", UDate.myConStr)
                            If MyReturn2.Result = False Then
                                MsgBox(MyReturn2.Msg, vbOKOnly)
                            End If
                        Else
                            MyReturn2 = myData2.ExecuteNonQuery("insert into P01 (UID,UPass,UName,MaxFileNum) values ('" & TextBox1.Text & "','" & _
                                    myPass.DesIn(TextBox2.Text, myPass.PassOut(UDate.myKey)) & "','" & _
                                    Replace(TextBox4.Text, "'", "''") & "',10)", UDate.myConStr)
                            If MyReturn2.Result = False Then
                                MsgBox(MyReturn2.Msg, vbOKOnly)
                            End If
                        End If
                        Call MsgboxPop("注册成功!欢迎使用!请登陆!" & vbCrLf & _
                                            "目前开放" & UDate.mySet.Tables("UMSys").Rows(0)("MaxUser") & "个帐号注册")
                        Login.ComboBox1.Text = TextBox1.Text
                        ' The form is disposed only on success, so a failed insert leaves the
                        ' entries for another try.
                        Me.Dispose()
                    End If
                    ' Reached after both a successful and a failed insert, but not when the name
                    ' already exists.
                    Login.TextBox6.Text = ""
                    Login.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when every character is an ASCII letter; an empty string also yields True
    ''' because the loop never runs.
    ''' </summary>
    Private Function IsWord(ByVal mystr As String) As Boolean
        For Each Chr As Char In mystr
            If Asc(Chr) < 65 Or (Asc(Chr) > 90 And Asc(Chr) < 97) Or Asc(Chr) > 122 Then
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub MsgboxPop(ByVal MsgStr As String)
        ' The instance is not kept, so whatever MsgPopT does must happen in its constructor.
        Dim MsgWin As New MsgPopT(MsgStr)
    End Sub
End Class
