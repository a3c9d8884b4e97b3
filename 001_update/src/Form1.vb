Imports System.IO

''' <summary>
''' Checks for and installs program updates. On load it downloads a key=value manifest and compares
''' its Ver to the built-in SVer. If the manifest is newer, it reads FileNumber pairs of URL and
''' file name. WebClient1 then downloads the files one at a time into an update subfolder, and each
''' completion event starts the next download. After the last one, every file replaces its copy in
''' the startup folder, urmark.exe is launched and the process ends. The arrays, FileNumber and Down
''' are shared state between the load handler and the WebClient events.
''' </summary>
Public Class Form1
    Dim SVer As Integer = 20060701
    Dim FileNumber As Integer
    ''' <summary>
    ''' Slots 1 to FileNumber are used and index 0 stays empty, matching the 1-based File1/FileName1
    ''' manifest keys.
    ''' </summary>
    Dim Files(50) As String
    Dim URI(50) As Uri
    ''' <summary>
    ''' 1-based index of the file being downloaded, advanced only when a download completes without
    ''' error.
    ''' </summary>
    Dim Down As Integer = 1
    Dim mydir As New DirectoryInfo(Application.StartupPath)

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim UpdateIni As String = mydir.FullName & "\update.ini"
        Dim ud As New DirectoryInfo(mydir.FullName & "\update")

        If ud.Exists = False Then ud.Create()
        Dim fi As New FileInfo(UpdateIni)
        If fi.Exists = True Then fi.Delete()

        Try
            My.Computer.Network.DownloadFile("http://www.updates.example/urmark/files/update/update.txt", UpdateIni)
        Catch ex As Exception
            MsgBox(ex.Message & "  ,服务器连接失败网络未连接")
            If fi.Exists = True Then fi.Delete()
            Exit Sub
        End Try
        fi.Refresh()

        ' Val gives 0 for a missing or non-numeric value, so a manifest without FileNumber stops
        ' here. For example, Ver 20060801 is greater than 20060701, so the update continues.
        Dim Ver As Integer = Val(GetFileStr(UpdateIni, "Ver"))
        FileNumber = Val(GetFileStr(UpdateIni, "FileNumber"))
        If FileNumber = 0 OrElse Ver <= SVer Then Exit Sub
        For i As Integer = 1 To FileNumber
            URI(i) = New Uri(GetFileStr(UpdateIni, "File" & i))
            Files(i) = GetFileStr(UpdateIni, "FileName" & i)
            ' Any name resolving outside either folder, such as one containing "..\", aborts the
            ' whole update before any download starts.
            If Not IsInsideFolder(mydir.FullName & "\update", Files(i)) OrElse Not IsInsideFolder(mydir.FullName, Files(i)) Then
                MsgBox(Files(i) & "  ,文件名无效")
                If fi.Exists = True Then fi.Delete()
                Exit Sub
            End If
        Next
        If fi.Exists = True Then fi.Delete()

        Try
            ProgressBar1.Value = 0
            Button1.Text = "取  消"
            WebClient1.DownloadFileAsync(URI(Down), mydir.FullName & "\update\" & Files(Down))
        Catch ex As UriFormatException
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    Private Function IsInsideFolder(ByVal baseDir As String, ByVal name As String) As Boolean
        Try
            ' The trailing separator keeps a sibling folder such as "app2" from passing as inside
            ' "app". Any path exception counts as outside.
            Dim basePath As String = Path.GetFullPath(baseDir).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim target As String = Path.GetFullPath(baseDir & "\" & name)
            Return target.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the rest of the first trimmed line whose start matches findstr, ignoring case. For
    ''' example, "Ver=20060801" with "Ver" gives "20060801". It returns "" when no line matches.
    ''' </summary>
    Public Function GetFileStr(ByVal filename As String, ByVal findstr As String) As String
        Dim sr As IO.StreamReader = New IO.StreamReader(filename)
        Dim NewStr As String

        While sr.Peek <> -1
            NewStr = Trim(sr.ReadLine)
            If UCase(Microsoft.VisualBasic.Left(NewStr, Len(findstr))) = UCase(findstr) Then
                sr.Close()
                ' Drops the key plus one separator character.
                Return Microsoft.VisualBasic.Right(NewStr, Len(NewStr) - Len(findstr) - 1)
            End If
        End While
        sr.Close()
        Return ""
    End Function

    Private Sub WebClient1_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles WebClient1.DownloadFileCompleted
        ' An error ends the chain, so later files are not fetched and nothing is moved.
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message & "  ,服务器连接失败网络未连接")
            Exit Sub
        End If
        Down += 1
        ' Installation starts only once every file has downloaded.
        If Down > FileNumber Then
            For a As Integer = 1 To FileNumber
                Dim TFile As New FileInfo(mydir.FullName & "\update\" & Files(a))
                Dim NFile As New FileInfo(mydir.FullName & "\" & Files(a))
                If NFile.Exists = True Then
                    Try
                        NFile.Delete()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                        Exit Sub
                    End Try
                End If

                Try
                    TFile.MoveTo(NFile.ToString)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                    Exit Sub
                End Try
            Next
            Label1.Text = "成功！"
            ' End terminates the process right after launching the program.
            Shell("urmark.exe", AppWinStyle.NormalFocus)
            End
        Else
            Try
                ProgressBar1.Value = 0
                WebClient1.DownloadFileAsync(URI(Down), mydir.FullName & "\update\" & Files(Down))
            Catch ex As UriFormatException
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub WebClient1_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles WebClient1.DownloadProgressChanged
        ' Progress events are ignored while the button still shows its start caption.
        If Button1.Text = "开始下载" Then Exit Sub
        ProgressBar1.Value = e.ProgressPercentage
        Label1.Text = e.ProgressPercentage & "%"
        TextBox1.Text = "需要更新的文件：" & vbCrLf & vbCrLf
        For a As Integer = 1 To FileNumber
            ' Files before Down show as finished. The current file shows as downloading until 100
            ' percent. Later files get no status.
            TextBox1.Text = TextBox1.Text & "   " & Files(a) & IIf(Down > a, Pstr(Files(a)) & "完成", IIf(Down = a, IIf(e.ProgressPercentage > 99, Pstr(Files(a)) & "完成", Pstr(Files(a)) & "下载中"), "")) & vbCrLf
        Next
    End Sub

    ''' <summary>
    ''' Pads with dots to a total of 41 characters. A 10-character name gets 31 dots. Names of 40 or
    ''' more characters get one dot.
    ''' </summary>
    Public Function Pstr(ByVal str As String) As String
        Dim Sr As String = "."
        For NN As Integer = 1 To 40 - Len(str)
            Sr = Sr & "."
        Next
        Return Sr
    End Function


End Class
