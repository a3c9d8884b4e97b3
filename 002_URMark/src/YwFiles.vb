''' <summary>
''' Writes a tree of bookmark rows to disk as folders and .url shortcut files, and can empty a
''' folder. Rows2Path first creates a subdirectory for each "D" row, then writes a shortcut for each
''' "F" row not yet on disk, so folders exist before files go into them. Both passes find a row's
''' folder through GetMyPath, which matches prefixes of the ID in the FrameStr column against "D"
''' rows. Row2Path writes the INI-style shortcut text.
''' </summary>
Public Class YwFiles
    Implements IDisposable

    ''' <summary>
    ''' Counts each folder and file created across calls and is never reset.
    ''' </summary>
    Private myshow As Integer = 0

    Friend Sub Rows2Path(ByVal WriteRows() As DataRow, ByVal myPaths As String, ByVal FrameStr As String)
        Dim thispath As New System.IO.DirectoryInfo(myPaths) '待输出的根目录
        For Each tmpRow As DataRow In WriteRows
            If tmpRow("Type") = "D" Then
                '如果目录不存在，创建它
                If Not thispath.Exists Then
                    thispath.Create()
                End If
                Try
                    ' Searches for the folder path without its trailing backslash and creates the
                    ' folder only when nothing matches; any exception skips that row silently.
                    If thispath.GetDirectories(Left(GetMyPath(WriteRows, tmpRow(FrameStr).ToString, FrameStr), Len(GetMyPath(WriteRows, tmpRow(FrameStr).ToString, FrameStr)) - 1)).Length = 0 Then
                        ' CreateSubdirectory also creates any missing intermediate folders.
                        thispath.CreateSubdirectory(GetMyPath(WriteRows, tmpRow(FrameStr).ToString, FrameStr)) 'D目录
                        myshow += 1
                    End If
                Catch ex As Exception

                End Try
            End If
        Next
        For Each tmpRow As DataRow In WriteRows
            If tmpRow("Type") = "F" Then
                ' An existing shortcut with the same cleaned name is left untouched.
                If Not System.IO.File.Exists(myPaths & "\" & GetMyPath(WriteRows, tmpRow(FrameStr), FrameStr) & CheckChar(tmpRow("FName").ToString) & ".url") Then
                    Row2Path(tmpRow, myPaths & "\" & GetMyPath(WriteRows, tmpRow(FrameStr), FrameStr))
                    myshow += 1
                End If
            End If
        Next
    End Sub

    Friend Sub Row2Path(ByVal myRow As DataRow, ByVal mypath As String)
        Dim myFileName As String = myRow("FName").ToString
        myFileName = CheckChar(myFileName)
        Dim Perstr As String = "Personal"
        ' FrameIDs starting with "B" are marked Normal, and all others Personal.
        If Left(myRow("FrameID").ToString, 1) = "B" Then Perstr = "Normal"
        Try
            ' The writer overwrites an existing file, and any error is shown in a message box.
            Dim myStrwriter As New System.IO.StreamWriter(mypath & "\" & myFileName & ".url")

            Dim FullStr As String = "[Default]" & vbCrLf
            FullStr = FullStr & "BaseUrl=" & myRow("FUrl") & vbCr & vbLf & vbCr & vbLf
            FullStr = FullStr & "[InternetShortCut]" & vbCrLf
            FullStr = FullStr & "URL=" & myRow("FUrl") & vbCr & vbLf
            FullStr = FullStr & "WorkingDirectory=" & myRow("FWPath") & vbCr & vbLf
            FullStr = FullStr & "IconFile=" & myRow("FIconF") & vbCr & vbLf
            FullStr = FullStr & "IconIndex=" & myRow("FIconID") & vbCr & vbLf & vbCr & vbLf
            FullStr = FullStr & "[URMark.NET]" & vbCrLf
            FullStr = FullStr & "Company=bramenix" & vbCrLf
            FullStr = FullStr & "HomePage=http://www.bramenix.example/urmark/" & vbCrLf
            FullStr = FullStr & "Ver=" & UDate.SoftVer & vbCrLf
            FullStr = FullStr & "User=" & UDate.UN & vbCrLf
            FullStr = FullStr & "Property=" & Perstr & vbCrLf
            FullStr = FullStr & "Date=" & Now.Date & vbCrLf
            FullStr = FullStr & "FRemark=" & myRow("FRemark") & vbCr & vbLf
            ' WriteLine appends one more line break after the text.
            myStrwriter.WriteLine(FullStr)
            myStrwriter.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Friend Function GetMyPath(ByVal PathRow() As DataRow, ByVal myFrameID As String, ByVal Frame As String) As String
        Dim myReturn As String = ""
        ' IDs are one leading character plus three per level: for "A001002" the loop runs
        ' Int(6/3)=2 times, checking "A001002" and then "A001", so the row's own ID counts too.
        For i As Integer = 1 To Int((Len(myFrameID) - 1) / 3)
            For Each DirRow As DataRow In PathRow
                If DirRow("Type").ToString = "D" And DirRow(Frame).ToString = Left(myFrameID, Len(myFrameID) - 3 * (i - 1)) Then
                    ' Prepending builds the path root-first with a trailing backslash, such as
                    ' "Parent\Child\"; prefixes with no matching "D" row are skipped.
                    myReturn = DirRow("FName").ToString & "\" & myReturn
                    Exit For
                End If
            Next
        Next
        Return myReturn
    End Function

    Friend Sub DelPath(ByVal path1 As String)
        Dim myDir As New System.IO.DirectoryInfo(path1)
        Try
            ' Subfolders are deleted first, recursively, then files; the folder itself is kept,
            ' and the first failure ends the rest without notice.
            For Each SubDir As IO.DirectoryInfo In myDir.GetDirectories
                SubDir.Delete(True)
            Next
            For Each myFile As IO.FileInfo In myDir.GetFiles
                myFile.Delete()
            Next
        Catch ex As Exception

        End Try
    End Sub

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
