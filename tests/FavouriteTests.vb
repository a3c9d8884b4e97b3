Imports URMark
Imports Xunit

'Properties, delete, the recycle bin and recharge, through MainForm's menus.
Public Class FavouriteTests
    ''' <summary>
    ''' Builds the service check strings that the server calls below need.
    ''' </summary>
    Private ReadOnly myPass As New Password

    ''' <summary>
    ''' Returns "" when the server holds no row with that FID, which the delete test relies on.
    ''' </summary>
    Private Function NetName(ByVal FID As String) As String
        Return New DataBase("SQL").GetStr("F01", "FName", "FID='" & FID & "'", myPass.ServiceStr("１读文件数据"))
    End Function

    ''' <summary>
    ''' Counts local F01 rows matching a raw SQL filter, using whatever connection string UDate
    ''' holds at call time.
    ''' </summary>
    Private Function LocCount(ByVal Filter As String) As Integer
        Return New DataBase("Access").GetInt("F01", "Count(*)", Filter, UDate.myConStr)
    End Function

    <Fact>
    Public Sub PropertiesSaveARenamedFavouriteToItsDatabase()
        Dim UID As String = Stand.User()
        Dim Net As String = Stand.Add("N", "net")
        Dim Loc As String = Stand.Add("L", "loc")
        Dim f As MainForm = Stand.Open(UID)
        ' Repeats the same steps for the network favourite, listed under the second child of the
        ' first root node, and for the local one under its first child.
        For Each Item In {(f.TreeView1.Nodes(0).Nodes(1), Net), (f.TreeView1.Nodes(0).Nodes(0), Loc)}
            Stand.Pick(f, Item.Item1, Item.Item2)
            f.M2_Perpaty.PerformClick()
            Dim i As Info = Application.OpenForms.OfType(Of Info).Single
            Assert.Equal("http://" & i.Text_FName.Text & ".example/", i.Text_FUrl.Text)
            'an empty name is refused, and the window stays open with the edits
            i.Text_FName.Text = ""
            i.Button_Enter.PerformClick()
            Assert.False(i.IsDisposed)
            i.Text_FName.Text = "renamed" & Item.Item2
            i.Button_Enter.PerformClick()
            Assert.True(i.IsDisposed)
            ' The renamed text must appear in the list without the node being selected again.
            Assert.Contains(f.ListView1.Items.Cast(Of ListViewItem), Function(l) l.Text = "renamed" & Item.Item2)
        Next
        Assert.Equal("renamed" & Net, NetName(Net))
        Assert.Equal(1, LocCount("FID='" & Loc & "' and FName='renamed" & Loc & "'"))
        'with the local database out of reach the rename is not kept, not even in the cache
        Dim ConStr As String = UDate.myConStr
        ' Points the connection at a file in a folder that does not exist, so the local save
        ' fails.
        UDate.myConStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IO.Path.Combine(Stand.Dir, "gone", "URMark.mdb")
        Stand.Pick(f, f.TreeView1.Nodes(0).Nodes(0), Loc)
        f.M2_Perpaty.PerformClick()
        Dim Lost As Info = Application.OpenForms.OfType(Of Info).Single
        Lost.Text_FName.Text = "lost"
        Lost.Button_Enter.PerformClick()
        ' The string is restored before the assertion, so a failing assertion does not leave later
        ' tests on the broken path.
        UDate.myConStr = ConStr
        Assert.Equal("renamed" & Loc, UDate.mySet.Tables("F01").Select("FID='" & Loc & "'")(0)("FName"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DeleteMovesNetworkAndLocalFavouritesIntoTheRecycleBin()
        Dim UID As String = Stand.User()
        Dim Net As String = Stand.Add("N", "netgone")
        Dim Loc As String = Stand.Add("L", "locgone")
        Dim f As MainForm = Stand.Open(UID)
        For Each Item In {(f.TreeView1.Nodes(0).Nodes(1), Net), (f.TreeView1.Nodes(0).Nodes(0), Loc)}
            Stand.Pick(f, Item.Item1, Item.Item2)
            ' The MsgBox answers are set up before the click, because the confirmation is modal
            ' and would block PerformClick.
            Stand.Answer(DialogResult.Yes)
            f.M2_Del.PerformClick()
            Assert.DoesNotContain(Item.Item2, Stand.List(f, Item.Item1))
        Next
        Assert.Equal("", NetName(Net))
        ' The recycled copy of the network favourite is checked by name only, while the local one
        ' is found by its FID.
        Assert.Equal(1, LocCount("FrameID='R' and FName='netgone'"))
        Assert.Equal(1, LocCount("FrameID='R' and FID='" & Loc & "'"))
        Assert.Equal(2, UDate.mySet.Tables("F01").Select("FrameID='R' and FName in ('netgone','locgone')").Length)
        ' Once the bin holds items, the clear-recycled menu is enabled.
        Assert.True(f.M1_ClearRecycled.Enabled)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DeleteInTheRecycleBinRemovesTheFavouriteAndAFrameWithoutDelableIsRefused()
        Dim UID As String = Stand.User()
        Dim Old As String = Stand.Add("R", "old")
        Dim Pub As String = Stand.Add("B", "public")
        Dim f As MainForm = Stand.Open(UID)
        ' Nodes(4) lists frame R and Nodes(2) frame B, as the favourites added to them show.
        Stand.Pick(f, f.TreeView1.Nodes(4), Old)
        Stand.Answer(DialogResult.Yes)
        f.M2_Del.PerformClick()
        Assert.Equal(0, LocCount("FID='" & Old & "'"))
        Assert.Empty(UDate.mySet.Tables("F01").Select("FID='" & Old & "'"))

        Stand.Pick(f, f.TreeView1.Nodes(2), Pub)
        Stand.Answer(DialogResult.OK)
        f.M2_Del.PerformClick()
        Assert.Equal({"权限不足，无法删除"}, Stand.Said)
        ' The server row keeps its name, so the refused delete changed nothing.
        Assert.Equal("public", NetName(Pub))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ClearRecycledEmptiesTheRecycleBin()
        Dim UID As String = Stand.User()
        Stand.Add("R", "old1")
        Stand.Add("R", "old2")
        Dim f As MainForm = Stand.Open(UID)
        Assert.True(f.M1_ClearRecycled.Enabled)
        Stand.Answer(DialogResult.Yes)
        f.M1_ClearRecycled.PerformClick()
        ' The local check uses LIKE 'R%', so it counts any frame id beginning with R, while the
        ' cache check matches R exactly.
        Assert.Equal(0, LocCount("FrameID like 'R%'"))
        Assert.Empty(UDate.mySet.Tables("F01").Select("FrameID='R'"))
        ' With the bin empty, the menu is disabled again.
        Assert.False(f.M1_ClearRecycled.Enabled)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RechargeRefusesAMadeUpCodeAndChangesNothing()
        Dim UID As String = Stand.User()
        Dim f As MainForm = Stand.Open(UID)
        ' The queued action receives the EnterReg dialog when it opens modally, enters a code the
        ' program rejects, and closes the dialog so the menu click can return.
        Stand.Answer(DialogResult.OK, Sub(d)
                                          Dim r As EnterReg = d
                                          r.TextBox1.Text = "URABCDEFGHIJKLMNOPQRSTUVWXY"
                                          r.Button1.PerformClick()
                                          r.Close()
                                      End Sub)
        f.软件注册ToolStripMenuItem.PerformClick()
        Assert.Equal({"注册码输入有误，请检查!"}, Stand.Said)
        ' The user row keeps the values that Stand.User inserted, state Normal and MaxFileNum 100,
        ' and the session copy in UDate also stays at 100.
        Assert.Equal("Normal", New DataBase("SQL").GetStr("P01", "UState", "UID='" & UID & "'", myPass.ServiceStr("１读用户信息")))
        Assert.Equal(100, New DataBase("SQL").GetInt("P01", "MaxFileNum", "UID='" & UID & "'", myPass.ServiceStr("１读用户信息")))
        Assert.Equal(100, UDate.MaxFileNum)
        f.Dispose()
    End Sub
End Class
