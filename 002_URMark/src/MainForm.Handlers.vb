Imports System.Windows.Forms.ListView
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Names the F01 column (FIDIE1, FIDIE2 or FIDIE3) that holds the IE favourites set in use.
    ''' Every query on IE links is built from it, and MenuItem14_Click switches it.
    ''' </summary>
    Dim FIDIE As String = "FIDIE1"
    ''' <summary>
    ''' One helper instance serves every ServiceStr, DesIn, PassOut, CheckPass and GetXStr call in
    ''' this form.
    ''' </summary>
    Dim myPass As New Password
    ''' <summary>
    ''' Deletes the selected favourites according to where the selected frame is stored, then
    ''' refreshes the tree view.
    ''' </summary>
    Private Sub DelItems()
        Dim a As New DataBase("Access")
        Dim ya As New YwFiles
        Dim myItem As ListViewItem
        Dim d As New DataBase("SQL")
        ' The table name comes from the selected tree node's frame. The permission and delete mode
        ' below come from the frame named by the first character of ListView1.Tag.
        Dim s As String = UDate.mySet.Tables("S01").Select("FrameName='" & Strings.Left(TreeView1.SelectedNode.Tag, 1) & "'")(0)("Tab").ToString
        ' The permission and DelType come from the frame TVSelect last listed in ListView1, while
        ' s comes from whichever node is selected now.
        If UDate.mySet.Tables("S01").Select("FrameName='" & Strings.Left(ListView1.Tag, 1) & "'")(0)("Delable") = False Then
            MsgBox("权限不足，无法删除")
            Exit Sub
        End If
        ' FState picks the store. Net uses the SQL database through service strings, Loc uses the
        ' Access database through UDate.myConStr, and IE only unlinks items from the favourites
        ' folder.
        If UDate.mySet.Tables("S01").Select("FrameName='" & Strings.Left(TreeView1.SelectedNode.Tag, 1) & "'")(0)("FState").ToString = "Net" Then
            ' Del removes rows for good, Rec moves them to frame R, and any other DelType does
            ' nothing here but the final CheckR.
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
                        ' Items with no cached row are skipped without a message.
                        If UDate.mySet.Tables("F01").Select("FID='" & myItem.Tag & "'").Length > 0 Then
                            Dim myr As DataRow = UDate.mySet.Tables("F01").Select("FID='" & myItem.Tag & "'")(0)
                            ' A True result stops the loop; the items already moved are still
                            ' accepted and the view refreshed below.
                            If CheckFileNum("L", 0) Then Exit For
                            ' NewRow gives a detached row with F01's columns. SaveRowToBase fills
                            ' its FID and, with AddToSet True, adds it to F01 only after the
                            ' insert succeeds.
                            Dim newRow As DataRow = UDate.mySet.Tables("F01").NewRow
                            Dim MyReturnStr As ReturnStr
                            newRow("FName") = myr("FName").ToString
                            newRow("FUrl") = myr("FUrl").ToString

                            newRow("FIconF") = myr("FIconF").ToString
                            newRow("FIconID") = myr("FIconID").ToString
                            newRow("FUrlMain") = myr("FUrlMain").ToString
                            ' The copy lands in frame R, the recycle bin. FID is not copied, so
                            ' the new row gets its own.
                            newRow("FrameID") = "R"
                            ' Only the current FIDIE column is copied. SaveRowToBase writes the
                            ' other two, still DBNull, as empty strings.
                            newRow(FIDIE) = myr(FIDIE).ToString
                            newRow("Type") = "F"
                            newRow("FRemark") = myr("FRemark").ToString
                            ' SaveRowToBase picks the database and table from frame R's own S01
                            ' row, so the copy can land in a different store from table s.
                            MyReturnStr = SaveRowToBase(newRow, True)
                            If MyReturnStr.Result Then
                                ' The original is removed only after the copy was saved, so a
                                ' failed save leaves the item where it was.
                                Dim MyReturnStr1 As ReturnStr = d.ExecuteNonQuery("Delete from " & s & " where FID ='" & Replace(CStr(myItem.Tag), "'", "''") & "'", myPass.ServiceStr("１删文件数据"))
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
                        ' The local delete mirrors the network one but goes through the Access
                        ' database and UDate.myConStr.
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
                            ' The cache is changed only after the Access update succeeds, so a
                            ' failed item keeps its frame and link.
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
            ' This branch never deletes rows. It only clears the link in the current FIDIE column
            ' and removes the matching .url file.
            If MsgBox("确实要从IE收藏夹中移除吗？", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, "移除") <> MsgBoxResult.Yes Then Exit Sub

            For Each myItem In ListView1.SelectedItems
                ' Items whose FrameID starts with N are stored in the network table, the rest in
                ' the Access table. The link column is cleared in whichever holds the item.
                If Strings.Left(UDate.mySet.Tables("F01").Select("FID='" & myItem.Tag & "'")(0)("FrameID"), 1) = "N" Then
                    Dim net As ReturnStr = d.ExecuteNonQuery("update " & s & " set " & _
                        FIDIE & "='' where  FID ='" & Replace(CStr(myItem.Tag), "'", "''") & "'", myPass.ServiceStr("１改文件链接"))
                    If net.Result Then
                        With UDate.mySet.Tables("F01").Select("FID='" & myItem.Tag & "'")(0)
                            Dim drList() As DataRow

                            ' The path must be built before FIDIE is cleared at the end of this
                            ' block, because the folder lookup uses the item's current FIDIE.
                            ' Folder rows (Type D) whose FIDIE shares its first character are
                            ' passed in descending FIDIE order.
                            drList = UDate.mySet.Tables("F01").Select("Type='D' and substring(" & FIDIE & ",1,1)='" & Strings.Left(.Item(FIDIE), 1) & "'", FIDIE & " DESC")
                            ' With FavoritePathStr C:\Fav and FName News, the file looked for is
                            ' C:\Fav\ followed by GetMyPath's folder path, then \News.url.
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
                    ' For local items the link is cleared in Access, and the file path is built
                    ' the same way as above.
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
            ' TVSelect reads current row values, so calling it before AcceptChanges still lists
            ' the cleared links as gone.
            TVSelect()
            UDate.mySet.Tables("F01").AcceptChanges()
        End If
        ' Runs after whichever branch completes, and also when FState matches none of them.
        CheckR()
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The tray icon's tooltip shows the signed-in user.
        NotifyIcon1.Text = "URMark:" & UDate.UN
        '树节点的 Tag 以框架字母开头
        TreeView1.Nodes(0).Nodes(0).Tag = "L"
        ' Each Tag letter must equal a FrameName in S01, because FrameRow matches only a tag's
        ' first character. Node 0 itself gets no Tag, so TVSelect ignores it.
        TreeView1.Nodes(0).Nodes(1).Tag = "N"
        TreeView1.Nodes(1).Tag = "I"
        TreeView1.Nodes(2).Tag = "B"
        TreeView1.Nodes(3).Tag = "C"
        TreeView1.Nodes(4).Tag = "R"
        ' UDate.mySet must already hold F01 and S01 and UDate.UN must be set when the form loads,
        ' as CheckR and the lines above and below read them.
        CheckR()
        自动登录AToolStripMenuItem.Checked = New DataBase("Access").GetInt("P01", "Count(*)", "AutoLogin=1 and UID='" & Replace(UDate.UN, "'", "''") & "'", UDate.myConStr) > 0
        ' The folder is created before the watchers get its path, since a FileSystemWatcher throws
        ' on a path that does not exist.
        Directory.CreateDirectory(UDate.FavoritePathStr)
        FileSystemWatcher1.Path = UDate.FavoritePathStr
        FileSystemWatcher2.Path = UDate.FavoritePathStr
    End Sub

    Private Sub 登陆LToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 登陆LToolStripMenuItem.Click, NotifyIcon1.DoubleClick
        ' Double-clicking the tray icon or choosing this menu item restores and activates the
        ' window.
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
    End Sub

    Private Sub TreeView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.Click
        TVSelect()
    End Sub

    ''' <summary>
    ''' Lists the rows of the selected frame in ListView1: ListView1.Tag holds the frame,
    ''' each item's Tag its FID. The IE frame lists the rows linked to the IE favourites set in use.
    ''' </summary>
    Friend Sub TVSelect()
        ' Clicking a node without a Tag, or with nothing selected, leaves the list as it was.
        If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.Tag Is Nothing Then Exit Sub
        ListView1.Tag = TreeView1.SelectedNode.Tag
        ListView1.Items.Clear()
        Dim Filter As String = "FrameID='" & ListView1.Tag & "'"
        ' For the IE frame, FrameID is ignored. With FIDIE = FIDIE2, a frame N row whose FIDIE2 is
        ' set is listed under the IE node.
        If FrameRow(ListView1.Tag)("FState").ToString = "IE" Then
            Filter = "Type='F' and " & FIDIE & "<>''"
        End If
        For Each r As DataRow In UDate.mySet.Tables("F01").Select(Filter)
            ' Image 1 marks folders (Type D) and image 0 everything else.
            Dim myItem As ListViewItem = ListView1.Items.Add(r("FName").ToString, IIf(r("Type").ToString = "D", 1, 0))
            myItem.SubItems.Add(r("FUrl").ToString)
            myItem.Tag = r("FID").ToString
        Next
        ToolStripStatusLabel1.Text = TreeView1.SelectedNode.Text & "：" & ListView1.Items.Count & "个收藏"
    End Sub

    ''' <summary>
    ''' Brings the recycle bin node's icon and the 清空回收站 menu item up to date with whether frame R
    ''' holds anything.
    ''' </summary>
    Private Sub CheckR()
        ' Counts cached rows whose FrameID is exactly R.
        Dim Full As Boolean = UDate.mySet.Tables("F01").Select("FrameID='R'").Length > 0
        M1_ClearRecycled.Enabled = Full
        ' Image 5 shows a non-empty bin and 4 an empty one. SelectedImageIndex follows, so
        ' selecting the node keeps the same icon.
        TreeView1.Nodes(4).ImageIndex = IIf(Full, 5, 4)
        TreeView1.Nodes(4).SelectedImageIndex = TreeView1.Nodes(4).ImageIndex
    End Sub

    ''' <summary>
    ''' True, with a message, when adding AddNum rows to the store of Frame (local or network) would pass
    ''' its capacity: maxLocalFileNum for the local store, MaxFileNum for the network.
    ''' </summary>
    Private Function CheckFileNum(ByVal Frame As String, ByVal AddNum As Integer) As Boolean
        ' Adds AddNum to the cached rows of every frame sharing Frame's FState. Rows count by
        ' FrameID's first letter, so sub-frames count too. With 290 local rows, AddNum 10 and
        ' maxLocalFileNum 300, n is 300, not below the limit, so the store counts as full.
        Dim FState As String = FrameRow(Frame)("FState").ToString
        Dim n As Integer = AddNum
        For Each r As DataRow In UDate.mySet.Tables("S01").Select("FState='" & FState & "'")
            n += UDate.mySet.Tables("F01").Select("substring(FrameID,1,1)='" & r("FrameName") & "'").Length
        Next
        ' Any FState other than Loc is measured against MaxFileNum.
        If n < IIf(FState = "Loc", UDate.maxLocalFileNum, UDate.MaxFileNum) Then Return False
        MsgBox("收藏夹容量已满，请先清理或充值！", MsgBoxStyle.Exclamation, "容量已满")
        Return True
    End Function

    ''' <summary>
    ''' Saves a new row, with a new FID, into the database that its frame's FState names (local, or the
    ''' server under the user's UID), and when AddToSet also into UDate.mySet.
    ''' </summary>
    Private Function SaveRowToBase(ByVal myRow As DataRow, ByVal AddToSet As Boolean) As ReturnStr
        Dim Frame As DataRow = FrameRow(myRow("FrameID"))
        ' The FID is the frame letter, then a timestamp to the millisecond as yyMMddHHmmssfff,
        ' then GetXStr(4).
        myRow("FID") = Frame("FrameName") & Format(Now, "yyMMddHHmmssfff") & myPass.GetXStr(4)
        ' All three FIDIE columns are always inserted, whatever FIDIE currently is. The network
        ' insert puts UID in front of this list.
        Dim Cols As String = "FID,FName,FUrl,FUrlMain,FIconF,FIconID,FWPath,FRemark,Type,FrameID,FIDIE1,FIDIE2,FIDIE3"
        Dim Values As String = ""
        For Each Col As String In Cols.Split(","c)
            ' Every value becomes a quoted literal with apostrophes doubled. Values keeps a
            ' leading comma, so values a and b give ,'a','b'. The Net insert places that after the
            ' UID literal, and the Access insert drops the comma with Mid(Values, 2).
            Values = Values & ",'" & Replace(myRow(Col).ToString, "'", "''") & "'"
        Next
        Dim MyReturnStr As ReturnStr
        If Frame("FState").ToString = "Net" Then
            MyReturnStr = New DataBase("SQL").ExecuteNonQuery("insert into " & Frame("Tab") & " (UID," & Cols & ") values ('" & _
                Replace(UDate.UN, "'", "''") & "'" & Values & ")", myPass.ServiceStr("１加文件数据"))
        Else
            MyReturnStr = New DataBase("Access").ExecuteNonQuery("insert into " & Frame("Tab") & " (" & Cols & ") values (" & Mid(Values, 2) & ")", UDate.myConStr)
        End If
        ' The row is cached only when the insert succeeded. It must be detached, from F01's
        ' NewRow, or Rows.Add throws.
        If MyReturnStr.Result And AddToSet Then UDate.mySet.Tables("F01").Rows.Add(myRow)
        Return MyReturnStr
    End Function

    Private Sub TreeView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown
        ' Selecting the node under the pointer on any button press makes the context menu and
        ' DelItems act on the clicked node.
        Dim myNode As TreeNode = TreeView1.GetNodeAt(e.X, e.Y)
        If myNode IsNot Nothing Then TreeView1.SelectedNode = myNode
    End Sub

    Private Sub TreeView1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseMove
        Dim myNode As TreeNode = TreeView1.GetNodeAt(e.X, e.Y)
        ' While hovering, the status bar shows the node's full path.
        If myNode IsNot Nothing Then ToolStripStatusLabel1.Text = myNode.FullPath
    End Sub

    '右键菜单按框架的权限(S01)启用；Mono 在按下右键时就弹出菜单，所以弹出时也做一次
    Private Sub TreeView1_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.MouseUp, ContextMenu1.Popup
        ' With no selected node, ?. passes Nothing, and the menus below stay disabled unless
        ' FrameRow finds a row.
        Dim Frame As DataRow = FrameRow(TreeView1.SelectedNode?.Tag)
        ' Addable governs both adding and renaming.
        M1_add.Enabled = Frame IsNot Nothing AndAlso Frame("Addable")
        M1_Rename.Enabled = M1_add.Enabled
        M1_Del.Enabled = Frame IsNot Nothing AndAlso Frame("Delable")
        CheckR()
    End Sub

    Private Sub ListView1_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.MouseUp, ContextMenu2.Popup
        Dim Frame As DataRow = FrameRow(ListView1.Tag)
        Dim Selected As Boolean = ListView1.SelectedItems.Count > 0
        M2_Add.Enabled = Frame IsNot Nothing AndAlso Frame("Addable")
        ' Rename, delete, properties and clearing a link also need at least one selected item.
        M2_Rename.Enabled = M2_Add.Enabled And Selected
        M2_Del.Enabled = Frame IsNot Nothing AndAlso Frame("Delable") And Selected
        M2_Perpaty.Enabled = Selected
        M2_ClearLink.Enabled = Selected
        ToolStripStatusLabel1.Text = "选定 " & ListView1.SelectedItems.Count & " 个收藏"
    End Sub

    '标记(Tag)首字母所指框架在 S01 中的行，没有时为 Nothing
    Private Function FrameRow(ByVal myTag As Object) As DataRow
        ' Only the tag's first character is used, so tags N and N2 both give frame N's row.
        Dim Rows() As DataRow = UDate.mySet.Tables("S01").Select("FrameName='" & Strings.Left(CStr(myTag), 1) & "'")
        If Rows.Length = 0 Then Return Nothing
        Return Rows(0)
    End Function

    Private Sub M2_Review_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles M2_Review.Click
        TVSelect()
    End Sub

    Private Sub M2_ViewIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles M2_ViewIcon.Click
        ListView1.View = View.LargeIcon
    End Sub

    Private Sub M2_ViewList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles M2_ViewList.Click
        ListView1.View = View.List
    End Sub

    Private Sub M2_Del_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles M2_Del.Click
        If ListView1.SelectedItems.Count > 0 Then DelItems()
    End Sub

    '属性：Info 的 Tag 是所选收藏的 FID，关闭后列表显示保存的值
    Private Sub M2_Perpaty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles M2_Perpaty.Click
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        ' Only the first selected item is shown.
        Dim myRow As DataRow = UDate.mySet.Tables("F01").Select("FID='" & Replace(ListView1.SelectedItems(0).Tag, "'", "''") & "'")(0)
        Dim myInfo As New Info
        myInfo.Tag = myRow("FID").ToString
        myInfo.Label1.Text = myRow("FName").ToString
        myInfo.Text_FName.Text = myRow("FName").ToString
        myInfo.Text_FUrl.Text = myRow("FUrl").ToString
        myInfo.Text_FRemark.Text = myRow("FRemark").ToString
        ' The path box shows the selected tree node, not the item's own folder.
        myInfo.TextBox4.Text = TreeView1.SelectedNode.FullPath
        myInfo.Button_Use.Enabled = False
        ' Closing the Info form disposes it, and M2_Review_Click then relists the frame.
        AddHandler myInfo.Disposed, AddressOf M2_Review_Click
        ' Shown without blocking, owned by this form.
        myInfo.Show(Me)
    End Sub

    '清空回收站：删除本地数据库和缓存中框架 R 的收藏
    Private Sub M1_ClearRecycled_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles M1_ClearRecycled.Click
        If MsgBox("确实要清空回收站吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "清空回收站") <> MsgBoxResult.Yes Then Exit Sub
        Dim a As New DataBase("Access")
        ' The Access table comes first, so a failed delete leaves the cache and view untouched.
        If Not a.Delete(FrameRow("R")("Tab"), "FrameID like 'R%'", UDate.myConStr) Then
            MsgBox(a.ErrMsg)
            Exit Sub
        End If
        For Each myRow As DataRow In UDate.mySet.Tables("F01").Select("FrameID like 'R%'")
            myRow.Delete()
        Next
        UDate.mySet.Tables("F01").AcceptChanges()
        TVSelect()
        ' After emptying, CheckR disables this menu item and shows the empty-bin icon.
        CheckR()
    End Sub

    Private Sub 软件注册ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 软件注册ToolStripMenuItem.Click
        Dim myReg As New EnterReg
        myReg.ShowDialog(Me)
    End Sub

    '切换IE收藏夹：FIDIE 指向工作/娱乐/私人一套，把这套收藏写进收藏夹目录
    Private Sub MenuItem14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem14.Click, MenuItem15.Click, MenuItem16.Click, _
            工作收藏夹ToolStripMenuItem.Click, 娱乐收藏夹ToolStripMenuItem.Click, 私人收藏ToolStripMenuItem.Click
        ' Each pair of menu items sets one column. Any other sender leaves FIDIE unchanged, and
        ' its current set is rewritten.
        If sender Is MenuItem14 Or sender Is 工作收藏夹ToolStripMenuItem Then FIDIE = "FIDIE1"
        If sender Is MenuItem15 Or sender Is 娱乐收藏夹ToolStripMenuItem Then FIDIE = "FIDIE2"
        If sender Is MenuItem16 Or sender Is 私人收藏ToolStripMenuItem Then FIDIE = "FIDIE3"
        ' Only rows linked in the newly chosen set are written, with folders taken from that same
        ' column.
        WriteFavorites(UDate.mySet.Tables("F01").Select(FIDIE & "<>''"), FIDIE)
        ' Relisting makes the IE node show the new set at once.
        TVSelect()
    End Sub

    '把网络/本地收藏夹(框架 N/L)按 FrameID 写进收藏夹目录
    Private Sub 网络收藏夹ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 网络收藏夹ToolStripMenuItem.Click, 本地收藏夹ToolStripMenuItem.Click
        ' Passing FrameID as the column makes the folders follow frames. WriteFavorites then
        ' leaves both watchers off, because FrameID never equals FIDIE.
        WriteFavorites(UDate.mySet.Tables("F01").Select("FrameID like '" & IIf(sender Is 网络收藏夹ToolStripMenuItem, "N", "L") & "%'"), "FrameID")
    End Sub

    '清空收藏夹目录后写进 Rows，FrameStr 列给出目录层次；其间两个监视器不报删除，写的不是IE收藏夹(按 FrameID)时其后也不报
    Private Sub WriteFavorites(ByVal Rows() As DataRow, ByVal FrameStr As String)
        Dim ya As New YwFiles
        ' Both watchers are stopped before DelPath, so emptying the folder does not clear the IE
        ' link of every row through the Deleted handlers.
        FileSystemWatcher1.EnableRaisingEvents = False
        FileSystemWatcher2.EnableRaisingEvents = False
        ya.DelPath(UDate.FavoritePathStr)
        ya.Rows2Path(Rows, UDate.FavoritePathStr, FrameStr)
        ' Watching resumes only when the folder holds the IE set, so deletions there are reported
        ' back to the current FIDIE column.
        FileSystemWatcher1.EnableRaisingEvents = FrameStr = FIDIE
        FileSystemWatcher2.EnableRaisingEvents = FrameStr = FIDIE
    End Sub

    Private Sub M2_ClearLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles M2_ClearLink.Click
        For Each myItem As ListViewItem In ListView1.SelectedItems
            ClearLink(UDate.mySet.Tables("F01").Select("FID='" & Replace(myItem.Tag, "'", "''") & "'")(0))
        Next
        TVSelect()
    End Sub

    ''' <summary>
    ''' Clears the IE link (column FIDIE) of a row: a network row through the service, a local one in the
    ''' local database, then the cache; and deletes its .url file from the Favorites folder.
    ''' </summary>
    Private Sub ClearLink(ByVal myRow As DataRow)
        ' Rows without a link in the current set end here, so repeated calls for one deletion do
        ' no more work.
        If myRow(FIDIE).ToString = "" Then Exit Sub
        Dim Frame As DataRow = FrameRow(myRow("FrameID"))
        ' The table comes from the frame of the row's own FrameID, not from the listed frame.
        Dim SqlStr As String = "update " & Frame("Tab") & " set " & FIDIE & "='' where FID='" & Replace(myRow("FID"), "'", "''") & "'"
        Dim MyReturnStr As ReturnStr
        If Frame("FState").ToString = "Net" Then
            MyReturnStr = New DataBase("SQL").ExecuteNonQuery(SqlStr, myPass.ServiceStr("１改文件链接"))
        Else
            MyReturnStr = New DataBase("Access").ExecuteNonQuery(SqlStr, UDate.myConStr)
        End If
        If Not MyReturnStr.Result Then
            MsgBox(MyReturnStr.Msg)
            Exit Sub
        End If
        ' Every linked folder row is passed, so GetMyPath can build the folder path from the row's
        ' FIDIE value.
        Dim drList() As DataRow = UDate.mySet.Tables("F01").Select("Type='D' and " & FIDIE & "<>''")
        ' CheckChar is applied to FName the same way as in LinkedRows, so both compute the same
        ' file name. When a watcher called this method the file is already gone and Exists is
        ' False.
        Dim tempFile As New FileInfo(UDate.FavoritePathStr & "\" & New YwFiles().GetMyPath(drList, myRow(FIDIE).ToString, FIDIE) & CheckChar(myRow("FName").ToString) & ".url")
        If tempFile.Exists Then tempFile.Delete()
        myRow(FIDIE) = ""
        ' Accepting the row stops the cleared link from being left as a pending change.
        myRow.AcceptChanges()
    End Sub

    '收藏夹目录中删去了 .url 文件：清除对应收藏的IE链接
    Private Sub FileSystemWatcher2_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher2.Deleted
        ' A single .url deletion can match more than one row if two rows compute the same path;
        ' each has its link cleared.
        Dim Rows() As DataRow = LinkedRows("F", e.FullPath)
        For Each myRow As DataRow In Rows
            ClearLink(myRow)
        Next
        ' The list is refreshed only when some row changed.
        If Rows.Length > 0 Then TVSelect()
    End Sub

    '删去了目录：清除它和其中各收藏的IE链接，先深后浅、先收藏后目录，使各路径仍能由其上的目录求得
    Private Sub FileSystemWatcher1_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Deleted
        Dim Rows() As DataRow = LinkedRows("D", e.FullPath)
        For Each myDir As DataRow In Rows
            ' The prefix match includes myDir's own row, since its FIDIE starts with itself, so
            ' the folder's link is cleared together with everything below it.
            For Each myRow As DataRow In UDate.mySet.Tables("F01").Select(FIDIE & " like '" & myDir(FIDIE) & "%'", FIDIE & " DESC, Type DESC")
                ClearLink(myRow)
            Next
        Next
        If Rows.Length > 0 Then TVSelect()
    End Sub

    '收藏夹目录中 FullPath 处的 .url 文件(myType F)或目录(myType D)所对应的、链接在当前IE收藏夹的收藏
    Private Function LinkedRows(ByVal myType As String, ByVal FullPath As String) As DataRow()
        Dim drList() As DataRow = UDate.mySet.Tables("F01").Select("Type='D' and " & FIDIE & "<>''")
        ' With FavoritePathStr C:\Fav and FullPath C:\Fav\Work\News.url, myPath is Work\News.url.
        ' Forward slashes become backslashes, and a folder path gets a trailing backslash.
        Dim myPath As String = FullPath.Substring(Len(UDate.FavoritePathStr) + 1).Replace("/", "\") & IIf(myType = "D", "\", "")
        ' A folder matches on GetMyPath alone, a file on GetMyPath followed by the CheckChar'd
        ' FName and .url.
        Return UDate.mySet.Tables("F01").Select("Type='" & myType & "' and " & FIDIE & "<>''").Where(Function(r) _
            New YwFiles().GetMyPath(drList, r(FIDIE).ToString, FIDIE) & IIf(myType = "F", CheckChar(r("FName").ToString) & ".url", "") = myPath).ToArray
    End Function

    '密码修改：新密码输入两次，存进服务器和本机的 P01(加密，与注册时相同)
    Private Sub 密码修改ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 密码修改ToolStripMenuItem.Click
        ' Cancelling or leaving the box empty ends without a change.
        Dim NewPass As String = InputBox("请输入新密码(6-" & UDate.PWLong & "位)：", "密码修改")
        If NewPass = "" Then Exit Sub
        ' CheckPass returns the string True when the password is acceptable, otherwise the message
        ' shown.
        If myPass.CheckPass(NewPass) <> "True" Then
            MsgBox(myPass.CheckPass(NewPass), MsgBoxStyle.Exclamation, "密码修改")
            Exit Sub
        End If
        If InputBox("请再次输入新密码：", "密码修改") <> NewPass Then
            MsgBox("两次密码填写不相同！", MsgBoxStyle.Exclamation, "密码修改")
            Exit Sub
        End If
        ' The same DesIn and key as SignIn's comparison are used, so the next sign-in matches the
        ' stored value.
        Dim UpString As String = "UPass='" & myPass.DesIn(NewPass, myPass.PassOut(UDate.myKey)) & "'"
        Dim Filter As String = "UID='" & Replace(UDate.UN, "'", "''") & "'"
        Dim d As New DataBase("SQL")
        ' The server is updated first. The local copy changes only after that succeeds, and its
        ' own result is not checked.
        If Not d.Update("P01", UpString, Filter, myPass.ServiceStr("１改用户密码")) Then
            MsgBox(d.ErrMsg, MsgBoxStyle.Exclamation, "密码修改")
            Exit Sub
        End If
        Call New DataBase("Access").Update("P01", UpString, Filter, UDate.myConStr)
        MsgBox("密码修改成功！", MsgBoxStyle.Information, "密码修改")
    End Sub

    '自动登录：记在本机的 P01，只有一个用户自动登录
    Private Sub 自动登录AToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 自动登录AToolStripMenuItem.Click
        自动登录AToolStripMenuItem.Checked = Not 自动登录AToolStripMenuItem.Checked
        Dim a As New DataBase("Access")
        ' Clearing every AutoLogin flag first means unchecking leaves no user set to auto-login.
        a.Update("P01", "AutoLogin=0", "AutoLogin=1", UDate.myConStr)
        If 自动登录AToolStripMenuItem.Checked Then a.Update("P01", "AutoLogin=1", "UID='" & Replace(UDate.UN, "'", "''") & "'", UDate.myConStr)
    End Sub

    '设置：用户 P01 中注册时写下的主页、保存网站、清除死链接
    Private Sub 设置ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 设置ToolStripMenuItem.Click
        Dim d As New DataBase("SQL")
        Dim ds As New DataSet
        Dim Filter As String = "UID='" & Replace(UDate.UN, "'", "''") & "'"
        ' If the read fails, the menu does nothing and shows no message.
        If Not d.Fill("Select MainPage,SaveSite,KillLinks from P01 where " & Filter, ds, "P01", myPass.ServiceStr("１读用户信息")) Then Exit Sub
        With ds.Tables("P01").Rows(0)
            Dim MainPage As String = InputBox("主页：", "设置", .Item("MainPage").ToString)
            ' Cancelling the home-page box ends without saving the other two answers.
            If MainPage = "" Then Exit Sub
            Dim SaveSite As String = IIf(MsgBox("保存访问过的网站吗？(现在：" & .Item("SaveSite") & ")", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "设置") = MsgBoxResult.Yes, "Y", "N")
            ' KillLinks is stored as -1 for yes and 0 for no. Any non-zero value shows as 是.
            Dim KillLinks As Integer = IIf(MsgBox("自动清除失效的链接吗？(现在：" & IIf(.Item("KillLinks") <> 0, "是", "否") & ")", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "设置") = MsgBoxResult.Yes, -1, 0)
            ' Only MainPage comes from free text, so it is the only value whose apostrophes are
            ' doubled.
            If d.Update("P01", "MainPage='" & Replace(MainPage, "'", "''") & "',SaveSite='" & SaveSite & "',KillLinks=" & KillLinks, Filter, myPass.ServiceStr("１改用户设置")) Then
                MsgBox("设置已保存。", MsgBoxStyle.Information, "设置")
            Else
                MsgBox(d.ErrMsg, MsgBoxStyle.Exclamation, "设置")
            End If
        End With
    End Sub

    '使用帮助、意见与建议：用系统的浏览器打开主页下的页面
    Private Sub 使用帮助HToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 使用帮助HToolStripMenuItem.Click, ToolStripMenuItem5.Click, 意见和建议ToolStripMenuItem.Click
        Try
            ' The help item opens help.htm, and the other two items open feedback.htm. A failure
            ' to start the browser is shown instead of thrown.
            Process.Start("http://www.bramenix.example/urmark/" & IIf(sender Is 使用帮助HToolStripMenuItem, "help.htm", "feedback.htm"))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "URMark")
        End Try
    End Sub

    '信息泡泡：用户、状态、已用的网络收藏和容量，付费用户的到期时间
    Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        Dim InfoStr As String = "用户：" & UDate.UN & vbCrLf & "状态：" & UDate.UState & vbCrLf & _
            "网络收藏：" & UDate.mySet.Tables("F01").Select("FrameID like 'N%'").Length & "/" & UDate.MaxFileNum
        If UDate.UState = "PayUser" Then InfoStr = InfoStr & vbCrLf & "到期：" & UDate.CloseTime.ToShortDateString
        ' The balloon stays for 5000 milliseconds.
        NotifyIcon1.ShowBalloonTip(5000, "URMark", InfoStr, ToolTipIcon.Info)
    End Sub

End Class
