#Region "使用命名空间"
Imports System
Imports System.Data.SqlClient
Imports System.Data.OleDb
#End Region

''' <summary>
''' Gives the rest of the program one set of data calls, chosen by the type string passed to the
''' constructor. The calls fill a DataSet, insert, update, delete, read one value or run a command.
''' With "Access", each call builds its own OleDb connection from the connection-string argument,
''' opens it, runs the SQL text it assembled and closes it again. With "SQL", no local connection is
''' made: the SQL text goes through myPass.DesIn, with a key from
''' myPass.PassOut(SubMain.UDate.myKey), to a web-service proxy along with a check string from
''' GetCheckStr, and the connection-string argument travels only inside that check string. Any other
''' type string makes each data call fail without touching a database, and the shared ErrMsg field
''' carries the latest error text on many paths.
''' </summary>
Public Class DataBase
    Implements IDisposable
#Region "内部变量定义"
    ''' <summary>
    ''' Set once by the constructor; each data call compares it with "SQL" and "Access" to pick its
    ''' route.
    ''' </summary>
    Private BaseType As String
    ''' <summary>
    ''' Last error text, cleared on many successful paths and filled on failures, often prefixed
    ''' with "错误信息：". Friend, so other code in the assembly can read it right after a call returns
    ''' False.
    ''' </summary>
    Friend ErrMsg As String
    ''' <summary>
    ''' Helper for every key and transform step on the "SQL" route and in GetCheckStr; one instance
    ''' per DataBase object.
    ''' </summary>
    Dim myPass As New Password
#End Region
#Region "构造函数"
    ''' <summary>
    ''' No check is made here: an unknown Type is accepted and only shows up later, as each call
    ''' taking its Case Else branch.
    ''' </summary>
    Public Sub New(ByVal Type As String)
        BaseType = Type
    End Sub
#End Region
#Region "打开一个数据库"
    '***********************************************
    '过程名：Open
    '作  用：打开一个数据库
    '参  数：@Connstr 数据库连接字符串
    '返回值：True/False
    '日  期：2002/03/06
    '***********************************************
    Public Function Open(ByVal Connstr As String) As Boolean
        '打开数据库
        Select Case BaseType
            Case "SQL"
                MsgBox("Open")
            Case "Access"
                ' The connection is opened and closed at once, so True only means the connection
                ' string could be opened at that moment; nothing stays open for later calls.
                Dim accessConn As New OleDb.OleDbConnection '申明连接对象
                accessConn.ConnectionString = Connstr
                Try
                    '打开数据库连接
                    If accessConn.State = ConnectionState.Closed Then
                        accessConn.Open()
                    End If
                Catch err As Exception
                    ' On failure the exception text is kept and the function returns before the
                    ' Close call below.
                    ErrMsg = "错误信息：" & err.Message
                    Open = False
                    Exit Function
                End Try
                ErrMsg = ""
                accessConn.Close()
                Open = True
            Case Else
                ' ErrMsg is not touched here, so it still holds whatever an earlier call left in
                ' it.
                Open = False
        End Select
    End Function
#End Region
    ''' <summary>
    ''' Builds the check string that accompanies each "SQL" route request. It costs one extra
    ''' service round trip per call, so a Fill or Update on that route talks to the service twice.
    ''' </summary>
    Friend Function GetCheckStr(ByVal myStr As String, ByVal Op As String) As String
        Dim NewStr As String
        Dim myurmark As New bramenix.com.Service
        ' Fetches a value from the service by sending "UR" plus myPass.GetXStr(5) through DesIn,
        ' then runs the reply through DesOut with the same key.
        NewStr = myPass.DesOut(myurmark.Requisition(myPass.DesIn("UR" & myPass.GetXStr(5), myPass.PassOut(SubMain.UDate.myKey))), myPass.PassOut(SubMain.UDate.myKey))
        ' If the reply comes back as R, Op is C and UDate.UN is U, the text becomes R & C & U;
        ' callers pass their connection-string argument as Op.
        NewStr = NewStr & Op & SubMain.UDate.UN
        ' The combined text goes through DesIn with the same key before it is returned.
        myStr = myPass.DesIn(NewStr, myPass.PassOut(SubMain.UDate.myKey))
        Return myStr
    End Function

#Region "取出一个表填加到一个数据集"
    '***********************************************
    '过程名：Fill
    '作  用：取表的一个属性
    '参  数：@SelectStr Select 语句
    '参  数：@mySet 数据集名
    '参  数：@TableName 表名
    '参  数：@MyConnstr 数据库连接名
    '返回值：True/False
    '日  期：2002/03/06
    '***********************************************
    Public Function Fill(ByVal SelectStr As String, ByVal mySet As DataSet, ByVal TableName As String, ByVal MyConStr As String) As Boolean
        Select Case BaseType
            Case "SQL"
                '定义一个数据集用来存放从服务器传来的数据
                Dim myurmark As New bramenix.com.Service
                Dim NewSet As DataSet
                Try
                    ' The SELECT text and the check string go to the service; a Nothing reply is
                    ' reported as a busy server, not treated as an empty result.
                    NewSet = myurmark.GetTable(myPass.DesIn(SelectStr, myPass.PassOut(SubMain.UDate.myKey)), Me.GetCheckStr(SelectStr, MyConStr)) '填加一个表到数据集
                    If NewSet Is Nothing Then
                        ErrMsg = "服务器忙，请稍候再试!"
                        Fill = False
                        Exit Function
                    End If
                    ' The reply must hold its rows in a table named "Tmp"; renaming it lets the
                    ' lookups below use the caller's name. If "Tmp" is absent, the indexer yields
                    ' Nothing and this line throws into the Catch.
                    NewSet.Tables("Tmp").TableName = TableName
                    If Not mySet.Tables.Contains(TableName) Then
                        ' First fill under this name: a copy is added and AcceptChanges marks the
                        ' rows as unchanged. It applies to every table in mySet, not just the new
                        ' one.
                        mySet.Tables.Add(NewSet.Tables(TableName).Copy)
                        mySet.AcceptChanges()
                    Else
                        ' Later fills merge into the existing table; with a primary key, matching
                        ' rows are updated, otherwise the rows are appended.
                        mySet.Tables(TableName).Merge(NewSet.Tables(TableName).Copy)
                    End If
                Catch E As Exception
                    ErrMsg = E.Message
                    ' Besides setting ErrMsg, this route shows a message box, so a failure here
                    ' blocks until the user closes it.
                    MsgBox("数据更新失败，请稍候再试！" & TableName & vbCrLf & E.Message, , "数据更新")
                    Return False
                End Try
                Fill = True
            Case "Access"
                Dim accessConn As New OleDb.OleDbConnection '申明连接对象
                Dim accessComm As New OleDb.OleDbCommand '申明命令对象
                Dim accessDap As New OleDb.OleDbDataAdapter '申明数据适配器
                accessConn.ConnectionString = MyConStr
                accessComm.Connection = accessConn
                ' Only a select command is set, so this adapter reads rows but cannot write
                ' changes back.
                accessDap.SelectCommand = accessComm
                accessDap.SelectCommand.CommandText = SelectStr
                Try
                    '打开数据库连接
                    If accessConn.State = ConnectionState.Closed Then
                        accessConn.Open()
                    End If
                    ' Rows land in mySet under TableName, creating the table on the first call and
                    ' adding to it on later ones.
                    accessDap.Fill(mySet, TableName)
                    accessConn.Close()
                    ErrMsg = ""
                    Fill = True
                Catch err As Exception
                    ' Close here covers failures after Open; Close on a connection that never
                    ' opened does not throw.
                    accessConn.Close()
                    ErrMsg = "错误信息：" & err.Message
                    Fill = False
                End Try
            Case Else
                ErrMsg = "错误信息：数据库定义错误！"
                Fill = False
        End Select
    End Function
#End Region
#Region "关闭数据库的函数定义"
    ''' <summary>
    ''' Closes an SqlClient connection only when its state is Open; any other state is left alone,
    ''' and an exception from Close is passed on to the caller.
    ''' </summary>
    Public Sub close(ByVal myConn As SqlConnection)
        ''*****************************************************
        ''过程名：close
        ''作  用：关闭数据库
        ''参  数：@myconn 数据库链接名
        ''日  期：2002/03/06
        ''*****************************************************
        Try
            If myConn.State = ConnectionState.Open Then
                myConn.Close()
            End If
        Catch e As Exception
            '抛出错误
            Throw e
        End Try
    End Sub
#End Region
#Region "取服务器时间"
    ''*****************************************************
    ''过程名：getServerTime
    ''作  用：取服务器时间
    ''参  数：@SelectStr String
    ''返回值：DateTime
    ''*****************************************************
    Public Function GetServerTime(ByVal SQLConStr As String) As DateTime
        Dim myurmark As New bramenix.com.Service
        ' Reads the time from the service, not the local clock, whatever BaseType is. The request
        ' carries "UR" plus myPass.GetXStr(5) through DesIn, the same form GetCheckStr sends.
        GetServerTime = myurmark.GetTime(myPass.DesIn("UR" & myPass.GetXStr(5), myPass.PassOut(SubMain.UDate.myKey)))
    End Function
#End Region
    ''' <summary>
    ''' Builds "update &lt;tab&gt; Set &lt;UpString&gt; where &lt;Filter&gt;" by joining strings, so
    ''' callers pass complete SQL fragments, quotes included. For example, tab "T", UpString "A=1"
    ''' and Filter "ID=5" give "update T Set A=1 where ID=5". False means failure, with the reason
    ''' in ErrMsg.
    ''' </summary>
    Public Function Update(ByVal tab As String, ByVal UpString As String, ByVal Filter As String, ByVal MyConStr As String) As Boolean
        Select Case BaseType
            Case "SQL"
                Try
                    Dim sqlstr As String = "update " & tab & " Set " & UpString & " where " & Filter
                    Dim myurmark As New bramenix.com.Service
                    ' A False reply from the service is reported as a busy server; a thrown
                    ' exception goes to the Catch instead.
                    If myurmark.ExecuteNonQuery(myPass.DesIn(sqlstr, myPass.PassOut(SubMain.UDate.myKey)), GetCheckStr(sqlstr, MyConStr)) = False Then
                        ErrMsg = "更新失败，服务器太忙，请稍候再试！"
                        Update = False
                        Exit Function
                    Else
                        ErrMsg = ""
                        Update = True
                    End If
                Catch err As Exception
                    ErrMsg = "错误信息：" & err.Message
                    Update = False
                End Try
            Case "Access"
                Dim accessConn As New OleDb.OleDbConnection    '申明连接对象
                Dim accessComm As New OleDb.OleDbCommand       '申明命令对象
                accessConn.ConnectionString = MyConStr
                accessComm.Connection = accessConn
                Try
                    '打开数据库连接
                    If accessConn.State = ConnectionState.Closed Then
                        accessConn.Open()
                    End If
                    accessComm.CommandText = "update " & tab & " Set " & UpString & " where " & Filter
                    ' The affected-row count is discarded, so a Filter that matches no rows still
                    ' returns True.
                    accessComm.ExecuteNonQuery()
                    accessConn.Close()
                    ErrMsg = ""
                    Update = True
                Catch err As Exception
                    accessConn.Close()
                    ErrMsg = "错误信息：" & err.Message
                    Update = False
                End Try
            Case Else
                ErrMsg = "错误信息：数据库初始化错误！"
                Update = False
        End Select
    End Function

    '************************************************************
    ' 过程名：Delete
    ' 作  用：从指定表中删除一条数据
    ' 参  数：tab:        被操作的表名字
    '         Filter: 条件表达式
    ' 返回值：True/False
    ' 日  期：2002/03/06
    '***********************************************************
    Public Function Delete(ByVal tab As String, ByVal Filter As String, ByVal MyConStr As String) As Boolean
        Select Case BaseType
            Case "SQL"
                Try
                    ' Same shape as Update, with "Delete From <tab> where <Filter>"; an empty
                    ' Filter leaves a bare "where", and the statement fails rather than deleting
                    ' every row.
                    Dim sqlstr As String = "Delete From " & tab & " where " & Filter
                    Dim myurmark As New bramenix.com.Service
                    If myurmark.ExecuteNonQuery(myPass.DesIn(sqlstr, myPass.PassOut(SubMain.UDate.myKey)), GetCheckStr(sqlstr, MyConStr)) = False Then
                        ErrMsg = "更新失败，服务器太忙，请稍候再试！"
                        Delete = False
                        Exit Function
                    Else
                        ErrMsg = ""
                        Delete = True
                    End If
                Catch err As Exception
                    ErrMsg = "错误信息：" & err.Message
                    Delete = False
                End Try
            Case "Access"
                Dim accessConn As New OleDb.OleDbConnection    '申明连接对象
                Dim accessComm As New OleDb.OleDbCommand       '申明命令对象
                accessConn.ConnectionString = MyConStr
                accessComm.Connection = accessConn
                Try
                    '打开数据库连接
                    If accessConn.State = ConnectionState.Closed Then
                        accessConn.Open()
                    End If
                    accessComm.CommandText = "Delete From " & tab & " where " & Filter
                    ' As in Update, zero matching rows still counts as success.
                    accessComm.ExecuteNonQuery()
                    accessConn.Close()
                    ErrMsg = ""
                    Delete = True
                Catch err As Exception
                    accessConn.Close()
                    ErrMsg = "错误信息：" & err.Message
                    Delete = False
                End Try
            Case Else
                ErrMsg = "数据库初始化错误！"
                Delete = False
        End Select
    End Function

#Region "取表中指定单元的数据,返回字符串"
    '***********************************************
    '过程名：GetStr
    '作  用：取表的中第一个符合条件的记录的一个指定单元的数值
    '        该函数返回一个字符串
    '参  数：@Tab 表名
    '参  数：@Col 要查询的缓行列名
    '参  数：@Filter 过滤字符串
    '参  数：@MyConnstr 数据库连接名
    '返回值：字符串
    '日  期：2002/03/06
    '***********************************************
    Public Function GetStr(ByVal Tab As String, ByVal Col As String, ByVal Filter As String, ByVal MyConStr As String) As String
        Select Case BaseType
            Case "SQL"
                Try
                    Dim SelectStr As String = "Select " & Col & " From " & Tab & " where " & Filter
                    Dim myurmark As New bramenix.com.Service
                    ' The service's GetStr supplies the value, and it is returned as the reply
                    ' gives it.
                    Dim myStr As String = myurmark.GetStr(myPass.DesIn(SelectStr, myPass.PassOut(SubMain.UDate.myKey)), GetCheckStr(SelectStr, MyConStr))
                    ErrMsg = ""
                    Return myStr
                Catch err As Exception
                    ErrMsg = "错误信息：" & err.Message
                    ' Failure yields CStr(False), the text "False", which a caller can only tell
                    ' apart from a stored "False" by checking ErrMsg.
                    GetStr = CStr(False)
                End Try
            Case "Access"
                Dim accessConn As New OleDb.OleDbConnection    '申明连接对象
                Dim accessComm As New OleDb.OleDbCommand       '申明命令对象
                accessConn.ConnectionString = MyConStr
                accessComm.Connection = accessConn
                Try
                    '打开数据库连接
                    If accessConn.State = ConnectionState.Closed Then
                        accessConn.Open()
                    End If
                    accessComm.CommandText = "Select " & Col & " From " & Tab & " where " & Filter
                    ' ExecuteScalar gives the first column of the first row. With no matching row
                    ' it returns Nothing, and CStr passes Nothing on; a DBNull cell makes CStr
                    ' throw into the Catch.
                    GetStr = CStr(accessComm.ExecuteScalar())
                    accessConn.Close()
                    ErrMsg = ""
                Catch err As Exception
                    accessConn.Close()
                    ErrMsg = "错误信息：" & err.Message
                    GetStr = CStr(False)
                End Try
            Case Else
                ErrMsg = "数据库初始化错误！"
                GetStr = CStr(False)
        End Select
    End Function
#End Region
#Region "取表中指定单元的数据,返回整数"
    '***********************************************
    '过程名：GetInt
    '作  用：取表的中第一个符合条件的记录的一个指定单元的数值
    '        该函数返回一个整数
    '参  数：@Tab 表名
    '参  数：@Col 要查询的缓行列名
    '参  数：@Filter 过滤字符串
    '参  数：@MyConnstr 数据库连接名
    '返回值：整数
    '日  期：2002/03/06
    '***********************************************
    Public Function GetInt(ByVal Tab As String, ByVal Col As String, ByVal Filter As String, ByVal MyConStr As String) As Integer
        Select Case BaseType
            Case "SQL"
                Try
                    Dim SelectStr As String = "Select " & Col & " From " & Tab & " where " & Filter
                    Dim myurmark As New bramenix.com.Service
                    ' Same request form as GetStr, but through the service's GetIni, whose reply
                    ' is taken as an Integer.
                    Dim myInt As Integer = myurmark.GetIni(myPass.DesIn(SelectStr, myPass.PassOut(SubMain.UDate.myKey)), GetCheckStr(SelectStr, MyConStr))
                    ErrMsg = ""
                    Return myInt
                Catch err As Exception
                    ErrMsg = "错误信息：" & err.Message
                    ' 0 on failure, indistinguishable from a stored 0 unless ErrMsg is checked.
                    GetInt = 0
                End Try
            Case "Access"
                Dim accessConn As New OleDb.OleDbConnection    '申明连接对象
                Dim accessComm As New OleDb.OleDbCommand       '申明命令对象
                accessConn.ConnectionString = MyConStr
                accessComm.Connection = accessConn
                Try
                    '打开数据库连接
                    If accessConn.State = ConnectionState.Closed Then
                        accessConn.Open()
                    End If
                    accessComm.CommandText = "Select " & Col & " From " & Tab & " where " & Filter
                    ' With no matching row, CInt(Nothing) gives 0; a DBNull cell throws into the
                    ' Catch. A fractional value is rounded, so 2.5 becomes 2 and 3.5 becomes 4.
                    GetInt = CInt(accessComm.ExecuteScalar())
                    accessConn.Close()
                    ErrMsg = ""
                Catch err As Exception
                    accessConn.Close()
                    ErrMsg = "错误信息：" & err.Message
                    GetInt = 0
                End Try
            Case Else
                ErrMsg = "数据库初始化错误！"
                GetInt = 0
        End Select
    End Function
#End Region
    ''' <summary>
    ''' Runs caller-supplied command text as is. Success and the message come back in a ReturnStr
    ''' built from a Boolean and a text, instead of a bare Boolean.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal CommandText As String, ByVal MyConStr As String) As ReturnStr
        Select Case BaseType
            Case "SQL"
                Try
                    Dim myurmark As New bramenix.com.Service
                    If myurmark.ExecuteNonQuery(myPass.DesIn(CommandText, myPass.PassOut(SubMain.UDate.myKey)), GetCheckStr(CommandText, MyConStr)) = False Then
                        ErrMsg = "更新失败，服务器太忙，请稍候再试！"
                        ' ErrMsg was just set to the busy text, so the returned message is "错误信息："
                        ' followed by that text.
                        Return New ReturnStr(False, "错误信息：" & ErrMsg)
                    Else
                        ErrMsg = ""
                        Return New ReturnStr(True, "处理成功")
                    End If
                Catch err As Exception
                    ErrMsg = "错误信息：" & err.Message
                    Return New ReturnStr(False, "错误信息：" & err.Message)
                End Try
            Case "Access"
                Dim accessConn As New OleDb.OleDbConnection    '申明连接对象
                Dim accessComm As New OleDb.OleDbCommand       '申明命令对象
                accessConn.ConnectionString = MyConStr
                accessComm.Connection = accessConn
                Try
                    '打开数据库连接
                    If accessConn.State = ConnectionState.Closed Then
                        accessConn.Open()
                    End If
                    accessComm.CommandText = CommandText
                    accessComm.ExecuteNonQuery()
                    accessConn.Close()
                    ErrMsg = ""
                    Return New ReturnStr(True, "处理成功")
                Catch err As Exception
                    accessConn.Close()
                    ' This Catch leaves ErrMsg unchanged; the error text reaches the caller only
                    ' through the returned ReturnStr.
                    Return New ReturnStr(False, "错误信息：" & err.Message)
                End Try
            Case Else
                ' No ErrMsg is set here either; only the ReturnStr reports the bad type.
                Return New ReturnStr(False, "数据库初始化错误！")
        End Select
    End Function

#Region "插入一条记录"
    ''' <summary>
    ''' Builds "insert into &lt;Tab&gt; (&lt;Cols&gt; ) values (&lt;Values&gt;)" from two single
    ''' comma-separated strings, whose counts and order must match. For example, Cols "A,B" and
    ''' Values "1,'x'" give "insert into T (A,B ) values (1,'x')".
    ''' </summary>
    Public Function Insert(ByVal Tab As String, ByVal Cols As String, ByVal Values As String, ByVal MyConStr As String) As Boolean
        '************************************************************
        ' 过程名：Insert
        ' 作  用：插入一条数据
        ' 参  数：tab: 被操作的表名字
        '         Cols: 被操作的列名数组
        '         values: 要插入的数值数组,必须与字段名对应
        ' 返回值：True/False
        ' 日  期：2002/03/06
        '***********************************************************
        Select Case BaseType
            Case "SQL"
                Try
                    Dim sqlstr As String = "insert into " & Tab & " (" & Cols & " ) values (" & Values & ")"
                    Dim myurmark As New bramenix.com.Service
                    ' A False reply is reported as a busy server, as in Update and Delete.
                    If myurmark.ExecuteNonQuery(myPass.DesIn(sqlstr, myPass.PassOut(SubMain.UDate.myKey)), GetCheckStr(sqlstr, MyConStr)) = False Then
                        ErrMsg = "更新失败，服务器太忙，请稍候再试！"
                        Insert = False
                    Else
                        ErrMsg = ""
                        Insert = True
                    End If
                Catch err As Exception
                    ErrMsg = "错误信息：" & err.Message
                    Insert = False
                End Try

            Case "Access"
                Dim accessConn As New OleDb.OleDbConnection    '申明连接对象
                Dim accessComm As New OleDb.OleDbCommand       '申明命令对象
                accessConn.ConnectionString = MyConStr
                accessComm.Connection = accessConn
                Try
                    '打开数据库连接
                    If accessConn.State = ConnectionState.Closed Then
                        accessConn.Open()
                    End If
                    accessComm.CommandText = "insert into " & Tab & " (" & Cols & " ) values (" & Values & ")"
                    ' The row count is discarded; any statement that runs without an exception
                    ' returns True.
                    accessComm.ExecuteNonQuery()
                    accessConn.Close()
                    ErrMsg = ""
                    Insert = True
                Catch err As Exception
                    accessConn.Close()
                    ErrMsg = "错误信息：" & err.Message
                    Insert = False
                End Try
            Case Else
                ErrMsg = "数据库初始化错误！"
                Insert = False
        End Select
    End Function
#End Region
#Region " IDisposable "

    ''' <summary>
    ''' Set on the first Dispose so later calls skip the guarded block.
    ''' </summary>
    Private disposedValue As Boolean = False        ' 检测冗余的方法的调用

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        ' Set on every call, so the guarded block runs at most once.
        Me.disposedValue = True
    End Sub

#End Region
#Region " IDisposable Support "
    ' Visual Basic 添加此代码用于正确实现可处置的模式。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' 请不要改变此代码。将清除代码放在上面定义的 Dispose(
        ' ByVal disposing As Boolean) 中。
        Dispose(True)
        ' Finalization is suppressed once Dispose has run, following the standard disposable
        ' pattern.
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
