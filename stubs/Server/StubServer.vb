' STAND-IN, not the maker's server. It replaces two servers that cannot be had here:
' - the update server that update.exe downloads from: plain files from a folder for any requested host
'   (update.exe reaches it through http_proxy), names matched without regard to case, as the Windows
'   server did;
' - the URMark web service Service.asmx (SQL Server behind it): the six SOAP calls of bramenix.com.Service
'   at /urmark/Service.asmx, answered for real on a SQLite database made from Service.sql. A call is
'   accepted only when its CheckStr decrypts to a token that Requisition issued (each token serves once),
'   and an op that begins with １ only for a user in P01.
' Start: mono stubserver.exe [port, 8731] [files folder, files] [database file, service.db]
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Xml
Imports Mono.Data.Sqlite

Public Class StubServer
    Implements IDisposable

    Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Const Ns As String = "http://tempuri.org/"
    Private Listener As New HttpListener
    Private FilesDir As String
    Private ConStr As String
    Private Tokens As New List(Of String)
    Private myPass As New URMark.Password
    Private Key As String = myPass.PassOut(URMark.SubMain.UDate.myKey)

    Public Shared Sub Main(ByVal args() As String)
        Dim arg = Function(i As Integer, d As String) If(args.Length > i, args(i), d)
        Dim s As New StubServer(CInt(arg(0, "8731")), arg(1, "files"), arg(2, "service.db"))
        Console.WriteLine("stub server: port " & arg(0, "8731") & ", files " & Path.GetFullPath(arg(1, "files")))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub New(ByVal Port As Integer, ByVal Files As String, ByVal DbFile As String)
        FilesDir = Files
        SqliteFunction.RegisterFunction(GetType(GetDate))
        Dim IsNew As Boolean = Not File.Exists(DbFile)
        ConStr = "Data Source=" & DbFile
        If IsNew Then
            Using con As New SqliteConnection(ConStr), cmd As New SqliteCommand(File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(StubServer).Assembly.Location), "Service.sql")), con)
                con.Open()
                cmd.ExecuteNonQuery()
            End Using
        End If
        '"*": a proxied request names another host (Mono binds this prefix to every local address)
        Listener.Prefixes.Add("http://*:" & Port & "/")
        Listener.Start()
        Dim t As New Threading.Thread(AddressOf Serve)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Serve()
        While Listener.IsListening
            Dim c As HttpListenerContext
            Try
                c = Listener.GetContext()
            Catch ex As Exception
                Exit While
            End Try
            Try
                If c.Request.HttpMethod = "POST" AndAlso c.Request.Url.AbsolutePath.ToLower.EndsWith("/service.asmx") Then
                    Soap(c)
                Else
                    SendFile(c)
                End If
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
            c.Response.Close()
        End While
    End Sub

    '文件：路径的每一段不分大小写地找
    Private Sub SendFile(ByVal c As HttpListenerContext)
        Dim p As String = FilesDir
        c.Response.StatusCode = 404
        For Each part As String In c.Request.Url.Segments
            Dim name As String = Uri.UnescapeDataString(part.TrimEnd("/"c))
            If name = "" Then Continue For
            If Not Directory.Exists(p) Then Exit Sub
            p = Directory.GetFileSystemEntries(p).FirstOrDefault(Function(f) String.Equals(Path.GetFileName(f), name, StringComparison.OrdinalIgnoreCase))
            If p Is Nothing Then Exit For
        Next
        If p Is Nothing OrElse Not File.Exists(p) Then Exit Sub
        Dim b() As Byte = File.ReadAllBytes(p)
        c.Response.StatusCode = 200
        c.Response.ContentLength64 = b.Length
        c.Response.OutputStream.Write(b, 0, b.Length)
    End Sub

    Private Sub Soap(ByVal c As HttpListenerContext)
        Dim doc As New XmlDocument
        doc.Load(c.Request.InputStream)
        Dim req As XmlNode = doc.GetElementsByTagName("Body", SoapNs)(0).SelectSingleNode("*")
        Dim Arg = Function(n As String) req.Item(n, Ns)?.InnerText
        Dim result As Object
        Try
            Select Case req.LocalName
                Case "Requisition"
                    CheckReq(Arg("ReqStr"))
                    Dim token As String = myPass.GetXStr(10)
                    Tokens.Add(token)
                    result = myPass.DesIn(token, Key)
                Case "GetTime"
                    CheckReq(Arg("ReqStr"))
                    result = Now
                Case Else
                    CheckCall(Arg("CheckStr"))
                    Dim SqlStr As String = myPass.DesOut(Arg("SqlStr"), Key)
                    Using con As New SqliteConnection(ConStr), cmd As New SqliteCommand(SqlStr, con)
                        con.Open()
                        Select Case req.LocalName
                            Case "GetTable"
                                Dim ds As New DataSet("NewDataSet")
                                Using da As New SqliteDataAdapter(cmd)
                                    da.Fill(ds, "Tmp")
                                End Using
                                result = ds
                            Case "GetStr"
                                result = Convert.ToString(cmd.ExecuteScalar())
                            Case "GetIni"
                                result = Convert.ToInt32(cmd.ExecuteScalar())
                            Case "ExecuteNonQuery"
                                cmd.ExecuteNonQuery()
                                result = True
                            Case Else
                                Throw New Exception("no such call: " & req.LocalName)
                        End Select
                    End Using
            End Select
        Catch ex As Exception
            c.Response.StatusCode = 500
            Reply(c, "Fault", ex.Message)
            Exit Sub
        End Try
        Reply(c, req.LocalName, result)
    End Sub

    Private Sub Reply(ByVal c As HttpListenerContext, ByVal Name As String, ByVal result As Object)
        c.Response.ContentType = "text/xml; charset=utf-8"
        Dim ms As New MemoryStream
        Using w As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
            w.WriteStartElement("soap", "Envelope", SoapNs)
            w.WriteStartElement("soap", "Body", SoapNs)
            If Name = "Fault" Then
                w.WriteStartElement("soap", "Fault", SoapNs)
                w.WriteElementString("faultcode", "soap:Server")
                w.WriteElementString("faultstring", CStr(result))
                w.WriteElementString("detail", "")
            Else
                w.WriteStartElement(Name & "Response", Ns)
                w.WriteStartElement(Name & "Result", Ns)
                If TypeOf result Is DataSet Then
                    'the DataSet's own elements carry xmlns=""; the client reads its schema, then its diffgram
                    CType(result, DataSet).WriteXmlSchema(w)
                    CType(result, DataSet).WriteXml(w, XmlWriteMode.DiffGram)
                ElseIf TypeOf result Is Date Then
                    w.WriteString(XmlConvert.ToString(CDate(result), XmlDateTimeSerializationMode.Local))
                ElseIf TypeOf result Is Boolean Then
                    w.WriteString(XmlConvert.ToString(CBool(result)))
                Else
                    w.WriteString(CStr(result))
                End If
            End If
        End Using
        c.Response.ContentLength64 = ms.Length
        c.Response.OutputStream.Write(ms.ToArray, 0, ms.Length)
    End Sub

    Private Sub CheckReq(ByVal ReqStr As String)
        If Not Regex.IsMatch(myPass.DesOut(ReqStr, Key), "^UR[A-Z]{5}$") Then Throw New Exception("请求无效")
    End Sub

    'CheckStr = DesIn(token & op & UN): the token must be one that Requisition issued; ops that begin with
    '１ also need UN to be a user in P01
    Private Sub CheckCall(ByVal CheckStr As String)
        Dim m As Match = Regex.Match(myPass.DesOut(CheckStr, Key), "^([A-Z]{10})([０１][^\x00-\x7F]*)(.*)$")
        If Not m.Success OrElse Not Tokens.Remove(m.Groups(1).Value) Then Throw New Exception("校验无效")
        If m.Groups(2).Value.StartsWith("１") Then
            Using con As New SqliteConnection(ConStr), cmd As New SqliteCommand("select count(*) from P01 where UID=@UID", con)
                cmd.Parameters.AddWithValue("@UID", m.Groups(3).Value)
                con.Open()
                If Convert.ToInt32(cmd.ExecuteScalar()) = 0 Then Throw New Exception("用户无效")
            End Using
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Close()
    End Sub

End Class

'T-SQL's getdate() for the SQL that the program sends
<SqliteFunction(Name:="getdate", Arguments:=0, FuncType:=FunctionType.Scalar)> _
Public Class GetDate
    Inherits SqliteFunction

    Public Overrides Function Invoke(ByVal args() As Object) As Object
        Return Now.ToString("yyyy-MM-dd HH:mm:ss")
    End Function
End Class
