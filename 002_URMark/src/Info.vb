''' <summary>
''' A form for editing one bookmark entry's name, URL and remark, where the entry's FID is held in
''' the form's Tag. Button_Use's Enabled state acts as the unsaved-changes flag: text edits and
''' Button4 turn it on, and a successful EditSave turns it off. EditSave checks the input, then
''' writes the change to the Access store or the network SQL store, depending on the frame's FState.
''' After that it updates the cached F01 row. FName gives callers the saved name.
''' </summary>
Public Class Info
    ''' <summary>
    ''' Set only after a successful save, so it remains Nothing if the user never saves.
    ''' </summary>
    Friend FName As String
    ''' <summary>
    ''' Its ServiceStr result is passed as the connection argument for network updates.
    ''' </summary>
    Private myPass As New Password '实例一个密码类
    Private Sub Button_Enter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Enter.Click
        EditSave() '执行保存过程
        ' Button_Use stays enabled when validation or the frame check stops the save, so the form
        ' remains open with the user's edits.
        If Button_Use.Enabled = False Then Me.Dispose() '保存成功才关闭，填写有误时留下窗口和修改
    End Sub
    ''' <summary>
    ''' Returns True only when none of the eleven listed characters occur; for example "a,b" gives
    ''' False because of the comma.
    ''' </summary>
    Private Function CheckStr(ByVal mystr As String) As Boolean
        '检查文件名称/URL是否存在有非法字符
        If mystr.IndexOf("\") >= 0 Or mystr.IndexOf("/") >= 0 Or mystr.IndexOf(":") >= 0 Or mystr.IndexOf("*") >= 0 Or _
            mystr.IndexOf("?") >= 0 Or mystr.IndexOf(Chr(34)) >= 0 Or mystr.IndexOf("<") >= 0 Or mystr.IndexOf(">") >= 0 Or _
            mystr.IndexOf("|") >= 0 Or mystr.IndexOf(",") >= 0 Or mystr.IndexOf("'") >= 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub Text_FName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_FName.TextChanged
        Button_Use.Enabled = True
    End Sub

    Private Sub Text_FUrl_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_FUrl.TextChanged
        Button_Use.Enabled = True
    End Sub

    Private Sub Text_FRemark_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_FRemark.TextChanged
        Button_Use.Enabled = True
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Button_Use.Enabled = True
    End Sub
    Private Sub Button_Use_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Use.Click
        EditSave()
    End Sub
    Private Sub EditSave()
        ' With no pending edits, OK simply closes the form.
        If Button_Use.Enabled = False Then
            Me.Dispose()
            Exit Sub
        End If
        Dim FrameID As String
        ' Writing the trimmed text back fires TextChanged, which enables Button_Use again.
        Text_FName.Text = Trim(Text_FName.Text)
        Text_FUrl.Text = Trim(Text_FUrl.Text)
        Text_FRemark.Text = Trim(Text_FRemark.Text).Replace("'", "") '确保简介不含单引号，防止注入式攻击

        If Me.Tag = "" Then
            '测试用，Fid为空表示程序存在问题，不是用户问题
            MsgboxPop("保存失败,数据有误，保存失败!")
            Me.Dispose()
            Exit Sub
        ElseIf Text_FName.Text = "" Then
            MsgboxPop("名称不能为空！")
            Text_FName.Focus()
            Exit Sub
        ElseIf Text_FUrl.Text = "" Then
            MsgboxPop("地址不能为空！")
            Text_FUrl.Focus()
            Exit Sub
        ElseIf CheckStr(Text_FName.Text) = False Then
            MsgboxPop("名称中不能包含下列字符： \ / : * ? "" < > | , '")
            Text_FName.Focus()
            Exit Sub
        ElseIf Text_FUrl.Text.IndexOf("'") >= 0 Then
            MsgboxPop("地址中不能包含下列字符： '")
            Text_FUrl.Focus()
            Exit Sub
        End If

        Dim myData As New DataBase("Access")
        Dim myDataNet As New DataBase("SQL")    '网络数据
        ' Assumes the FID matches a cached row; TempRow(0) is used without a count check.
        Dim TempRow() As DataRow = URMark.SubMain.UDate.mySet.Tables("F01").Select("FID='" & Me.Tag & "'")
        ' The first character of FrameID is the key used to look up S01 by FrameName.
        FrameID = Strings.Left(TempRow(0)("FrameID"), 1)
        If URMark.SubMain.UDate.mySet.Tables("S01").Select("FrameName='" & FrameID & "'")(0)("Addable") <> True Then
            MsgboxPop("该收藏不能被修改！")
        Else
            '开始修改用户收藏到数据库 更新选择的项
            Dim tempState As String = URMark.SubMain.UDate.mySet.Tables("S01").Select("FrameName='" & FrameID & "'")(0)("FState").ToString
            ' "Loc" writes through Access with myConStr and "Net" through SQL; any other value
            ' skips the database write but still updates the cache.
            If tempState = "Loc" Then
                If myData.Update("F01", "FName='" & Text_FName.Text & "' , FUrl='" & Text_FUrl.Text & "' , FRemark='" & Text_FRemark.Text & "'", " FID='" & Me.Tag & "'", _
                    URMark.SubMain.UDate.myConStr) = False Then
                    MsgboxPop(myData.ErrMsg)
                    ' On a database error, the form closes before the cached row is changed.
                    Me.Dispose()
                    Exit Sub
                End If
            ElseIf tempState = "Net" Then
                If myDataNet.Update("F01", "FName='" & Text_FName.Text & "' , FUrl='" & Text_FUrl.Text & "' , FRemark='" & Text_FRemark.Text & "'", "FID='" & Me.Tag & "'", _
                    myPass.ServiceStr("１改文件信息")) = False Then
                    MsgboxPop(myDataNet.ErrMsg)
                    Me.Dispose()
                    Exit Sub
                End If
            End If
            '更新本地数据集
            TempRow(0)("FName") = Text_FName.Text
            TempRow(0)("FUrl") = Text_FUrl.Text
            TempRow(0)("FRemark") = Text_FRemark.Text
            ' Marks the edited row as unchanged, so the dataset does not report it as pending.
            URMark.SubMain.UDate.mySet.Tables("F01").AcceptChanges()
            FName = Text_FName.Text
            MsgboxPop("修改完成")
            ' Marks the form as clean, so the next OK closes it.
            Button_Use.Enabled = False
        End If
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Dispose()
    End Sub
    Private Sub MsgboxPop(ByVal MsgStr As String) '弹出对话框
        ' Only constructs MsgPopT with the text; no reference to it is kept.
        Dim myMsg As New MsgPopT(MsgStr)
    End Sub
End Class
