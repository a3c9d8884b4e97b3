Imports System.Windows.Forms.ListView
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
    Dim FIDIE As String
    Dim myPass As Password
#Region " Windows 窗体设计器生成的代码 "


#End Region
    ''' <summary>
    ''' Deletes the selected favourites according to where the selected frame is stored, then
    ''' refreshes the tree view.
    ''' </summary>
    Private Sub DelItems()
        Dim a As New DataBase("Access")
        Dim ya As YwFiles
        Dim myItem As ListViewItem
        Dim d As New DataBase("SQL")
        ya = New YwFiles
        ' The table name comes from the selected tree node's frame. The permission and delete mode
        ' below come from the frame named by the first character of ListView1.Tag.
        Dim s As String = UDate.mySet.Tables("S01").Select("FrameName='" & Strings.Left(TreeView1.SelectedNode.Tag, 1) & "'")(0)("Tab").ToString
        If UDate.mySet.Tables("S01").Select("FrameName='" & Strings.Left(ListView1.Tag, 1) & "'")(0)("Delable") = False Then
            MsgBox("权限不足，无法删除")
            Exit Sub
        End If
        ' FState picks the store. Net uses the SQL database through service strings, Loc uses the
        ' Access database through UDate.myConStr, and IE only unlinks items from the favourites
        ' folder.
        If UDate.mySet.Tables("S01").Select("FrameName='" & Strings.Left(TreeView1.SelectedNode.Tag, 1) & "'")(0)("FState").ToString = "Net" Then
            Select Case UDate.mySet.Tables("S01").Select("FrameName='" & Strings.Left(ListView1.Tag, 1) & "'")(0)("DelType").ToString
                Case "Del"
                    If MsgBox("确实要删除这些收藏吗？", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, "删除") <> MsgBoxResult.Yes Then
                        Exit Sub
                    End If
                    For Each myItem In ListView1.SelectedItems
                        ' Single quotes are doubled so an FID containing an apostrophe stays
                        ' inside the SQL literal. A failed delete is reported and the loop goes on
                        ' to the next item.
                        If d.Delete(s, " FID ='" & Replace(CStr(myItem.Tag), "'", "''") & "'", myPass.ServiceStr("１删文件数据")) Then
                            ' The cached row is marked deleted only after the server delete
                            ' succeeds.
                            Dim myr As DataRow = UDate.mySet.Tables("F01").Select("FID='" & myItem.Tag & "'")(0)
                            myr.Delete()
                        Else
                            MsgBox(d.ErrMsg)
                        End If

                    Next
                    ' AcceptChanges drops the rows marked deleted from the cached table so the
                    ' refresh no longer shows them.
                    UDate.mySet.Tables("F01").AcceptChanges()

                    TVSelect()
                Case "Rec"
                    If MsgBox("确实要将这些收藏放入回收站吗？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "删除") <> MsgBoxResult.Yes Then
                        Exit Sub
                    End If
                    For Each myItem In ListView1.SelectedItems
                        If UDate.mySet.Tables("F01").Select("FID='" & myItem.Tag & "'").Length > 0 Then
                            Dim myr As DataRow = UDate.mySet.Tables("F01").Select("FID='" & myItem.Tag & "'")(0)
                            ' A True result leaves the whole method, so AcceptChanges, the refresh
                            ' and CheckR are skipped for items already moved.
                            If CheckFileNum("L", 0) Then Exit Sub
                            Dim newRow As DataRow = UDate.mySet.Tables("F01").NewRow
                            Dim MyReturnStr As New ReturnStr
                            newRow("FName") = myr("FName").ToString
                            newRow("FUrl") = myr("FUrl").ToString

                            newRow("FIconF") = myr("FIconF").ToString
                            newRow("FIconID") = myr("FIconID").ToString
                            newRow("FUrlMain") = myr("FUrlMain").ToString
                            ' The copy lands in frame R, the recycle bin. FID is not copied, so
                            ' the new row gets its own.
                            newRow("FrameID") = "R"
                            newRow(FIDIE) = myr(FIDIE).ToString
                            newRow("Type") = "F"
                            newRow("FRemark") = myr("FRemark").ToString
                            MyReturnStr = SaveRowToBase(newRow, True)
                            If MyReturnStr.Result Then
                                Dim MyReturnStr1 As New ReturnStr
                                ' The original is removed only after the copy was saved, so a
                                ' failed save leaves the item where it was.
                                MyReturnStr1 = d.ExecuteNonQuery("Delete from " & s & " where FID ='" & Replace(CStr(myItem.Tag), "'", "''") & "'", myPass.ServiceStr("１删文件数据"))
                                If Not MyReturnStr1.Result Then
                                    MsgBox(MyReturnStr1.Msg)
                                Else
                                    myr.Delete()
                                End If
                            Else
                                MsgBox(MyReturnStr.Msg)
                            End If

                        End If

                    Next
                    UDate.mySet.Tables("F01").AcceptChanges()
                    TVSelect()
                Case Else
            End Select

        ElseIf UDate.mySet.Tables("S01").Select("FrameName='" & Strings.Left(TreeView1.SelectedNode.Tag, 1) & "'")(0)("FState").ToString = "Loc" Then
            Select Case UDate.mySet.Tables("S01").Select("FrameName='" & Strings.Left(ListView1.Tag, 1) & "'")(0)("DelType").ToString
                Case "Del"
                    If MsgBox("确实要删除这些收藏吗？", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, "删除") <> MsgBoxResult.Yes Then
                        Exit Sub
                    End If

                    For Each myItem In ListView1.SelectedItems
                        If a.Delete(s, " FID ='" & Replace(CStr(myItem.Tag), "'", "''") & "'", UDate.myConStr) Then
                            Dim myr As DataRow = UDate.mySet.Tables("F01").Select("FID='" & myItem.Tag & "'")(0)
                            myr.Delete()

                        Else
                            MsgBox(a.ErrMsg)
                        End If
                    Next
                    UDate.mySet.Tables("F01").AcceptChanges()

                    TVSelect()
                Case "Rec"
                    If MsgBox("确实要将这些收藏放入回收站吗？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "删除") <> MsgBoxResult.Yes Then
                        Exit Sub
                    End If
                    For Each myItem In ListView1.SelectedItems
                        ' Locally the item is moved in place: FrameID becomes R and its IE link is
                        ' cleared, and the cached row is changed to match.
                        If a.Update(s, "FrameID='R' , " & FIDIE & "=''", "FID ='" & Replace(CStr(myItem.Tag), "'", "''") & "'", UDate.myConStr) Then
                            UDate.mySet.Tables("F01").Select("FID='" & myItem.Tag & "'")(0)("FrameID") = "R"
                            UDate.mySet.Tables("F01").Select("FID='" & myItem.Tag & "'")(0)(FIDIE) = ""
                        Else
                            MsgBox(a.ErrMsg)
                        End If
                    Next
                    UDate.mySet.Tables("F01").AcceptChanges()
                    TVSelect()
                Case Else
            End Select
        ElseIf UDate.mySet.Tables("S01").Select("FrameName='" & Strings.Left(TreeView1.SelectedNode.Tag, 1) & "'")(0)("FState").ToString = "IE" Then
            If MsgBox("确实要从IE收藏夹中移除吗？", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, "移除") <> MsgBoxResult.Yes Then Exit Sub

            For Each myItem In ListView1.SelectedItems
                ' Items whose FrameID starts with N are stored in the network table, the rest in
                ' the Access table. The link column is cleared in whichever holds the item.
                If Strings.Left(UDate.mySet.Tables("F01").Select("FID='" & myItem.Tag & "'")(0)("FrameID"), 1) = "N" Then
                    Dim net As New ReturnStr
                    net = d.ExecuteNonQuery("update " & s & " set " & _
                        FIDIE & "='' where  FID ='" & Replace(CStr(myItem.Tag), "'", "''") & "'", myPass.ServiceStr("１改文件链接"))
                    If net.Result Then
                        With UDate.mySet.Tables("F01").Select("FID='" & myItem.Tag & "'")(0)
                            Dim drList() As DataRow

                            ' The path must be built before FIDIE is cleared at the end of this
                            ' block, because the folder lookup uses the item's current FIDIE.
                            ' Folder rows (Type D) whose FIDIE shares its first character are
                            ' passed in descending FIDIE order.
                            drList = UDate.mySet.Tables("F01").Select("Type='D' and substring(" & FIDIE & ",1,1)='" & Strings.Left(.Item(FIDIE), 1) & "'", FIDIE & " DESC")
                            Dim tempFile As New FileInfo(UDate.FavoritePathStr + "\" + ya.GetMyPath(drList, .Item(FIDIE).ToString, FIDIE) + "\" + .Item("FName").ToString + ".url")
                            ' A missing shortcut file is not an error, and the link is still
                            ' cleared in the cache.
                            If tempFile.Exists Then
                                tempFile.Delete()
                            End If
                            .Item(FIDIE) = ""
                        End With
                    Else
                        MsgBox(d.ErrMsg)
                    End If
                Else
                    If a.Update(s, FIDIE & "=''", "FID ='" & Replace(CStr(myItem.Tag), "'", "''") & "'", UDate.myConStr) Then
                        With UDate.mySet.Tables("F01").Select("FID='" & myItem.Tag & "'")(0)
                            Dim drList() As DataRow
                            drList = UDate.mySet.Tables("F01").Select("Type='D' and substring(" & FIDIE & ",1,1)='" & Strings.Left(.Item(FIDIE), 1) & "'", FIDIE & " DESC")
                            Dim tempFile As New FileInfo(UDate.FavoritePathStr + "\" + ya.GetMyPath(drList, .Item(FIDIE).ToString, FIDIE) + "\" + .Item("FName").ToString + ".url")
                            If tempFile.Exists Then
                                tempFile.Delete()
                            End If
                            .Item(FIDIE) = ""
                        End With
                    Else
                        MsgBox(a.ErrMsg)
                    End If
                End If
            Next
            TVSelect()
            UDate.mySet.Tables("F01").AcceptChanges()
        End If
        ' Runs after whichever branch completes, and also when FState matches none of them.
        CheckR()
    End Sub

End Class
