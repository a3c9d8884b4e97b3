Imports System.Data.OleDb
Public Class EnterReg

    ''' <summary>
    ''' Redeems a code by checking its length, checking that it decodes to an "UR" prefix, and
    ''' finding one unused, unclaimed row in R01. It then reads that row's Sps and Days, marks the
    ''' code used, writes the new state to the user's P01 row and copies the new limits into
    ''' SubMain.UDate.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If SubMain.UDate.MaxFileNum >= 1000 Then
            MsgBox("您的容量已达到最大值，无需再充值！", MsgBoxStyle.Information, "无需充值")
            Exit Sub
        End If
        ' The text is normalized before the length check and stays in the box, so the R01 query
        ' and the R01 update both use the same upper-case, trimmed code.
        TextBox1.Text = Trim(UCase(TextBox1.Text))
        If Len(TextBox1.Text) <> 27 Then
            MsgBox("注册码输入有误，请检查!", MsgBoxStyle.Information, "注册码有误")
            Exit Sub
        End If
        Dim psd As New Password
        If Strings.Left(psd.RegStrOut(TextBox1.Text), 2) <> "UR" Then
            MsgBox("注册码输入有误，请检查!", MsgBoxStyle.Information, "注册码有误")
            Exit Sub
        End If
        Dim grd As New DataBase("SQL")
        Dim ds As New DataSet
        ' Single quotes are doubled so the code can sit inside the SQL string literal.
        grd.Fill("Select * from R01 where Register='" & Replace(TextBox1.Text, "'", "''") & "' and Used=0 and RegUser is null ", ds, "R01", psd.ServiceStr("１读注册号码"))
        ' No row means the code is used, claimed or unknown, and more than one row is refused too.
        If ds.Tables("R01").Rows.Count <> 1 Then
            MsgBox("该注册码已已被注册!", MsgBoxStyle.Information, "注册码有误")
            Exit Sub
        End If
        Dim regtime As New DateTime
        Dim sps As Integer
        Dim Days As Integer
        Try
            sps = Val(ds.Tables("R01").Rows(0)("Sps").ToString)
            Days = Val(ds.Tables("R01").Rows(0)("Days").ToString)
            ' Paid users get days added to their current expiry, while other users start from the
            ' server time.
            If SubMain.UDate.UState = "PayUser" Then
                regtime = SubMain.UDate.CloseTime
            Else
                regtime = grd.GetServerTime(psd.ServiceStr("１读服务时间"))
            End If
        Catch ex As Exception
            MsgBox("注册码有误，请联系客服!", MsgBoxStyle.Information, "注册码有误")
            Exit Sub
        End Try
        Dim totalSps As Integer
        ' A MaxFileNum of exactly 100 is replaced by the code's Sps rather than added to. For
        ' example, 300 + 800 = 1100, which is then capped at 1000.
        If SubMain.UDate.MaxFileNum = 100 Then totalSps = sps Else totalSps = SubMain.UDate.MaxFileNum + sps
        If totalSps > 1000 Then
            MsgBox("您收藏夹的容量已超过最大值1000，系统将默认为1000。", MsgBoxStyle.Exclamation, "容量已达最大值")
            totalSps = 1000
        End If
        totalSps = totalSps - SubMain.UDate.BaseFileNum
        regtime = regtime.AddDays(Days)
        grd.Update("R01", "RegTime=Getdate(),RegUser='" & Replace(SubMain.UDate.UN, "'", "''") & "',Used=1", " Register='" & Replace(TextBox1.Text, "'", "''") & "' and Used=0 and RegUser is null ", psd.ServiceStr("１改注册时间"))
        grd.Update("P01", "UState='PayUser',CloseTime='" & regtime & "',RegSps=" & totalSps, "UID='" & Replace(SubMain.UDate.UN, "'", "''") & "'", psd.ServiceStr("１改注册信息"))
        SubMain.UDate.MaxFileNum = SubMain.UDate.BaseFileNum + totalSps
        ' The local limit is the new MaxFileNum scaled by LocalFN.
        SubMain.UDate.maxLocalFileNum = SubMain.UDate.MaxFileNum * SubMain.UDate.LocalFN
        SubMain.UDate.CloseTime = regtime
        MsgBox("充值成功！谢谢您的支持！", MsgBoxStyle.Information, "充值成功")
        Me.Dispose()
    End Sub

    Private Sub EnterReg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The expiry date is shown only to paid users, and users at the 1000 cap are told no
        ' top-up is needed.
        If SubMain.UDate.UState = "PayUser" Then
            If SubMain.UDate.MaxFileNum >= 1000 Then
                Label1.Text = "您的收藏夹容量已达最大值，" & SubMain.UDate.CloseTime.ToShortDateString & "之前无需再充值！"
                Exit Sub
            End If
            Label1.Text = "您是注册用户，您的帐户将在" & SubMain.UDate.CloseTime.ToShortDateString & "到期。"
        Else
            If SubMain.UDate.MaxFileNum >= 1000 Then
                Label1.Text = "您的收藏夹容量已达最大值，无需再充值！"
                Exit Sub
            End If
            Label1.Text = "您是免费用户，冲值后您将拥有更多的存储空间！"
        End If
    End Sub
End Class
