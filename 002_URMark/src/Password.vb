Imports System.Security.Cryptography

Public Class Password
    Implements IDisposable

    '密码检查
    Friend Function CheckPass(ByVal Pass As String) As String
        ' Empty text passes, since the lower bound applies only when Len is above zero; a
        ' three-character password, for example, gets the range message.
        If ((Len(Pass) > 0 And Len(Pass) < 6) Or Len(Pass) > UDate.PWLong) Then
            Return "密码长度应为6-" & UDate.PWLong & "位"
        Else
            ' Success is the literal text "True", not a Boolean.
            Return "True"
        End If
    End Function

    '取得长度为i的随机字母字符串
    Public Function GetXStr(ByVal i As Integer) As String
        ' A length below 1 returns "ERR".
        If i < 1 Then Return "ERR"
        Dim tmpStr As String = ""
        Dim j As Integer
        Randomize()
        For j = 1 To i
            ' Rnd() lies in [0,1), so this truncates to 65–90, which is one uppercase letter A–Z.
            tmpStr = tmpStr & Chr((Int(Rnd() * 26 + 65)))
        Next
        Return tmpStr
    End Function

    Friend Function ServiceStr(ByVal myStr As String) As String
        Return myStr
    End Function

    '给密码加密,从客户端传给服务器
    Friend Function PassIn(ByVal Pass As String) As String
        Pass = Trim(Pass)
        If Pass = "" Then Return ""
        Dim i As Integer
        Dim mypass(Pass.Length - 1) As Integer      '密码各字符的ASCII值
        Dim yz(Pass.Length - 1) As Integer          '各字符ASCII的随机偏移
        Randomize()
        For i = 0 To Pass.Length - 1
            mypass(i) = Asc(Pass.Chars(i))
            ' Each character gets its own random offset from 0 to 9.
            yz(i) = Int(Rnd() * 10)
        Next

        Dim mysum As Integer = 0     '累加和容易溢出
        Dim strMyCode1 As String = ""
        Dim strMyCode2 As String = ""
        Dim j As Integer

        '第一段加密,mycode1
        For i = 0 To Pass.Length - 1
            ' Each code drops by 20 plus its offset, so "a" (97) with offset 3 becomes 74, "J".
            strMyCode1 = strMyCode1 & Chr(mypass(i) - (20 + yz(i)))
            mysum = mysum + mypass(i) - (20 + yz(i))
        Next
        ' Rounds the average down to a multiple of 10, leaving the units digit free for the
        ' offset; for example, 222 over three characters gives Int(7.4)*10 = 70.
        mysum = Int(mysum / Pass.Length / 10) * 10
        '第二段加密,mycode2
        For i = 0 To Pass.Length - 1
            ' Prepending stores the offsets in reverse character order.
            strMyCode2 = Chr(yz(i) + mysum) & strMyCode2
        Next

        '编码混合
        Dim strMyCode3 As String = ""
        For j = 1 To Pass.Length
            ' Interleaving makes the output twice the length of the trimmed input.
            strMyCode3 = strMyCode3 & Mid(strMyCode1, j, 1) & Mid(strMyCode2, j, 1)
        Next

        Return strMyCode3
    End Function

    '把客户端输入字符处理返回密码，从客户端传到服务器
    Friend Function PassOut(ByVal Pass As String) As String
        If Pass = "" Then Return ""
        ' PassIn output always has even length, so odd input returns "ERR".
        If Int(Len(Pass) / 2) <> Len(Pass) / 2 Then
            Return "ERR"
        End If
        Dim i As Integer
        Dim mypass1(Pass.Length - 1) As Integer      '密码各字符的ASCII值
        Dim mypass2(Pass.Length - 1) As Integer      '密码各字符的ASCII值
        Dim mystr As String = ""
        For i = 1 To Pass.Length / 2
            mypass1(i - 1) = Val(Asc(Mid(Pass, i * 2 - 1, 1)))
            ' Reading from the end undoes the reversal and finds the offset that belongs to
            ' character i.
            mypass2(i - 1) = Val(Asc(Mid(Pass, Pass.Length - (i - 1) * 2, 1)))
            ' The units digit of base plus offset is the offset itself: 73 gives 3, and 74+3+20
            ' restores 97, "a".
            mypass1(i - 1) = mypass1(i - 1) + Val(Right(Str(mypass2(i - 1)), 1)) + 20
            mystr = mystr & Chr(mypass1(i - 1))
        Next

        Return mystr
    End Function

    '加密（目标文本，种子密钥）（形参为字符串）
    Friend Function DesIn(ByVal pToEncrypt As String, ByVal sKey As String) As String
        'SKey表示加密要用到的种子密钥；  
        '把字符串放入byte数组
        Dim desc As New DESCryptoServiceProvider() '建立加密服务提供程序对象
        ' Uses the system default code page, which DesOut also uses to decode.
        Dim inputByteArray() As Byte = System.Text.Encoding.Default.GetBytes(pToEncrypt)
        '建立加密对象的密钥和偏移量，此值重要，不能修改 
        desc.Key = System.Text.Encoding.ASCII.GetBytes(sKey)
        ' The ASCII bytes of sKey serve as both key and IV; DES requires 8 bytes, so a key of any
        ' other length throws.
        desc.IV = System.Text.Encoding.ASCII.GetBytes(sKey)
        Dim ms As New System.IO.MemoryStream()

        Dim cs As New CryptoStream(ms, desc.CreateEncryptor(), CryptoStreamMode.Write)
        cs.Write(inputByteArray, 0, inputByteArray.Length)
        ' Without FlushFinalBlock the padded last block would never reach ms.
        cs.FlushFinalBlock()

        Dim ret As New System.Text.StringBuilder()

        For Each b As Byte In ms.ToArray
            ' Writes two uppercase hex digits per byte, the form DesOut parses back.
            ret.AppendFormat("{0:X2}", b)
        Next
        Return ret.ToString
    End Function

    '解密（目标文本，种子密钥）（形参为字符串）
    Friend Function DesOut(ByVal pToDecrypt As String, ByVal sKey As String) As String
        'byte数组存放要解密的字符串
        ' SKey表示加密要用到的种子密钥；
        '建立加密对象的密钥和偏移量，用以解密，此值重要，不能修改
        Dim desc As New DESCryptoServiceProvider()
        Try
            Dim nLen As Integer = pToDecrypt.Length / 2 - 1
            Dim inputByteArray(nLen) As Byte
            Dim i, x As Integer

            For i = 0 To nLen
                x = Convert.ToInt32(pToDecrypt.Substring(i * 2, 2), 16)
                inputByteArray(i) = CType(x, Byte)
            Next
            desc.Key = System.Text.Encoding.ASCII.GetBytes(sKey)
            desc.IV = System.Text.Encoding.ASCII.GetBytes(sKey)


            Dim ms As New System.IO.MemoryStream()

            Dim cs As New CryptoStream(ms, desc.CreateDecryptor(), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            ' A wrong key usually fails the padding check here.
            cs.FlushFinalBlock()

            Return System.Text.Encoding.Default.GetString(ms.ToArray)
        Catch ex As Exception
            ' Bad hex, a key of the wrong length or a padding failure all return "ERR".
            Return "ERR"
        End Try
    End Function

    '解密注册号
    Friend Function RegStrOut(ByVal RegStr As String) As String
        Dim mm1 As String = "" '密码
        Dim mysoft As String = "" '软件代码
        '获取密码
        mm1 = mm1 & Mid(RegStr, 1, 1)
        ' The key characters sit at positions 1, 6, 8, 13, 15, 20, 22 and 27 and form the
        ' 8-character DES key.
        mm1 = mm1 & Mid(RegStr, 6, 1)
        mm1 = mm1 & Mid(RegStr, 8, 1)
        mm1 = mm1 & Mid(RegStr, 13, 1)
        mm1 = mm1 & Mid(RegStr, 15, 1)
        mm1 = mm1 & Mid(RegStr, 20, 1)
        mm1 = mm1 & Mid(RegStr, 22, 1)
        mm1 = mm1 & Mid(RegStr, 27, 1)

        '获取软件代码
        mysoft = mysoft & Mid(RegStr, 2, 4)
        ' The code characters fill positions 2–5, 9–12, 16–19 and 23–26, sixteen in all.
        mysoft = mysoft & Mid(RegStr, 9, 4)
        mysoft = mysoft & Mid(RegStr, 16, 4)
        mysoft = mysoft & Mid(RegStr, 23, 4)

        ' 解读软件代码
        Dim mmcode As String = ""
        For Each ss As Char In mysoft
            ' Subtracting 20 recovers hex text, and sixteen hex digits make 8 bytes, one DES
            ' block.
            mmcode = mmcode & Chr(Asc(ss) - 20)
        Next

        '还原软件代码
        mysoft = DesOut(mmcode, mm1)

        Return mysoft  '返回软件代码
    End Function

    '看这个字符串是否全由字母组成
    Friend Function IsWord(ByVal mystr As String) As Boolean
        For Each c As Char In mystr
            ' Only ASCII A–Z and a–z pass, and an empty string returns True.
            If Asc(c) < 65 Or (Asc(c) > 90 And Asc(c) < 97) Or Asc(c) > 122 Then '字母是65-90 AND A-Z 97-122 AND a-z
                Return False
            End If

        Next
        Return True
    End Function

    Private disposedValue As Boolean = False        ' 检测冗余的调用

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' 释放其他状态 (托管对象)。
            End If

            ' 释放您自己的状态 (非托管对象)。
            ' 将大型字段设置为 null。
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    '添加此代码是为了正确实现可处理模式。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' 不要更改此代码。请将清理代码放入上面的 Dispose(ByVal disposing As Boolean) 方法中。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
