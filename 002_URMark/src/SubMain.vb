Imports System.IO

'程序入口和会话数据
Module SubMain

    '会话数据：数据集(S01, UMSys, F01)、连接串、密钥和当前用户
    Friend Class UDate
        ''' <summary>
        ''' This is shared by all forms of the session: LoadBase adds S01 and UMSys here, and the
        ''' tests also read F01 from it.
        ''' </summary>
        Friend Shared mySet As New DataSet
        ''' <summary>
        ''' LoadBase cuts the file path back out of this string by taking all text after "Data
        ''' Source=", so that part must stay last in the string.
        ''' </summary>
        Friend Shared myConStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\URMark.mdb"
        Friend Shared myKey As String = "KQWNTZRMBHLXPDVC"
        Friend Shared UN As String = ""
        Friend Shared UState As String = ""
        Friend Shared MaxFileNum As Integer
        Friend Shared maxLocalFileNum As Integer
        Friend Shared BaseFileNum As Integer = 100
        Friend Shared LocalFN As Integer = 10
        Friend Shared CloseTime As DateTime
        Friend Shared PWLong As Integer = 15
        Friend Shared SoftVer As String = "20060701"
        '收藏夹目录：Windows 的收藏夹；Mono 下它为空，用主目录中的 Favorites
        Friend Shared FavoritePathStr As String = If(Environment.GetFolderPath(Environment.SpecialFolder.Favorites) <> "",
            Environment.GetFolderPath(Environment.SpecialFolder.Favorites), Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Favorites"))
    End Class

    ''' <summary>
    ''' Login is never shown when LoadBase fails, and MainForm runs only after Login returns OK.
    ''' </summary>
    Public Sub Main()
        Application.EnableVisualStyles()
        If Not LoadBase() Then Exit Sub
        If Login.ShowDialog() = DialogResult.OK Then Application.Run(MainForm)
    End Sub

    '打开本地数据库(没有时按 URMark.sql 建立)，读入框架表 S01 和系统表 UMSys
    Friend Function LoadBase() As Boolean
        Dim a As New DataBase("Access")
        ' Skips the 12 characters of "Data Source=", so ";Data Source=C:\App\URMark.mdb" gives
        ' "C:\App\URMark.mdb".
        Dim mdb As String = Mid(UDate.myConStr, InStr(UDate.myConStr, "Data Source=") + 12)
        ' On first start the database is built from URMark.sql in the same folder, one statement
        ' per semicolon-separated piece; blank pieces, such as the one after the final semicolon,
        ' are skipped.
        If Not File.Exists(mdb) Then
            For Each SqlStr As String In File.ReadAllText(Path.GetDirectoryName(mdb) & "\URMark.sql").Split(";"c)
                If Trim(SqlStr) <> "" Then a.ExecuteNonQuery(SqlStr, UDate.myConStr)
            Next
        End If
        ' A failure here shows the error and returns False, so Main stops before the login.
        If Not a.Fill("Select * from S01", UDate.mySet, "S01", UDate.myConStr) Then
            MsgBox(a.ErrMsg, MsgBoxStyle.Critical, "URMark")
            Return False
        End If
        ' UMSys comes from the server rather than the local file, with a check string from
        ' Password.ServiceStr in place of a connection string; its result is returned without a
        ' message.
        Dim d As New DataBase("SQL")
        Return d.Fill("Select * from UMSys where Used=1", UDate.mySet, "UMSys", New Password().ServiceStr("０读系统设置"))
    End Function

    '去掉文件名中不能使用的字符
    Friend Function CheckChar(ByVal myStr As String) As String
        ' Removes each of the nine characters a file name cannot hold, so "a\/:*?""<>|b c.d"
        ' becomes "ab c.d"; spaces and dots stay.
        For Each c As Char In "\/:*?""<>|"
            myStr = myStr.Replace(c, "")
        Next
        Return myStr
    End Function

End Module
