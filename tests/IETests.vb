Imports System.IO
Imports URMark
Imports Xunit

'The IE favourites sets in the Favorites folder, clearing links, and the folder's watchers.
Public Class IETests
    Private ReadOnly myPass As New Password
    Private ReadOnly Fav As String = Path.Combine(Stand.Dir, "Favorites" & Guid.NewGuid.ToString("N"))

    'A user with a work-set folder Work holding "inner", "root" at the top of the set, and "private"
    'that is in no work set; MainForm opened on a Favorites folder of its own.
    Private Function Open(ByRef Inner As String, ByRef Root As String) As MainForm
        Dim UID As String = Stand.User()
        Stand.Add("N", "Work", "I001", "D")
        Inner = Stand.Add("N", "inner", "I001")
        Root = Stand.Add("L", "root", "I")
        Stand.Add("L", "private")
        UDate.FavoritePathStr = Fav
        Return Stand.Open(UID)
    End Function

    Private Function Link(ByVal FID As String) As String
        If FID.StartsWith("N") Then Return New DataBase("SQL").GetStr("F01", "FIDIE1", "FID='" & FID & "'", myPass.ServiceStr("１读文件数据"))
        Return New DataBase("Access").GetStr("F01", "FIDIE1", "FID='" & FID & "'", UDate.myConStr)
    End Function

    <Fact>
    Public Sub SwitchingSetsWritesTheSetsFoldersAndUrlFiles()
        Dim Inner As String = Nothing, Root As String = Nothing
        'a favourite at the top of the set that has the name of one in Work: both are written
        Stand.Add("L", "inner", "I")
        Dim f As MainForm = Open(Inner, Root)
        File.WriteAllText(Path.Combine(Fav, "stale.url"), "")
        f.MenuItem14.PerformClick()
        Assert.True(File.Exists(Path.Combine(Fav, "inner.url")))
        'other tests' local favourites may stand in the work set too
        Assert.Contains(Path.Combine(Fav, "root.url"), Directory.GetFiles(Fav))
        Assert.DoesNotContain(Path.Combine(Fav, "stale.url"), Directory.GetFiles(Fav))
        Assert.DoesNotContain(Path.Combine(Fav, "private.url"), Directory.GetFiles(Fav))
        Assert.Contains("URL=http://inner.example/", File.ReadAllLines(Path.Combine(Fav, "Work", "inner.url")))
        f.MenuItem15.PerformClick()
        Assert.Empty(Directory.GetFileSystemEntries(Fav))
        'the tray's network favourites: frame N by FrameID
        f.网络收藏夹ToolStripMenuItem.PerformClick()
        Assert.True(File.Exists(Path.Combine(Fav, "inner.url")))
        Assert.False(File.Exists(Path.Combine(Fav, "root.url")))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ClearLinkAndDeleteInTheIEFrameUnlinkTheFavouriteAndRemoveItsFile()
        Dim Inner As String = Nothing, Root As String = Nothing
        Dim f As MainForm = Open(Inner, Root)
        f.MenuItem14.PerformClick()
        Stand.Pick(f, f.TreeView1.Nodes(0).Nodes(1), Inner)
        f.M2_ClearLink.PerformClick()
        Assert.Equal("", Link(Inner))
        Assert.False(File.Exists(Path.Combine(Fav, "Work", "inner.url")))

        Stand.Pick(f, f.TreeView1.Nodes(1), Root)
        Stand.Answer(DialogResult.Yes)
        f.M2_Del.PerformClick()
        Assert.Equal({"确实要从IE收藏夹中移除吗？"}, Stand.Said)
        Assert.Equal("", Link(Root))
        Assert.False(File.Exists(Path.Combine(Fav, "root.url")))
        Assert.DoesNotContain(Root, Stand.List(f, f.TreeView1.Nodes(1)))
        f.Dispose()
    End Sub

    'Pumps the form's events until Done, for at most Seconds.
    Private Sub Pump(ByVal Done As Func(Of Boolean), Optional ByVal Seconds As Integer = 10)
        Dim Until As Date = Now.AddSeconds(Seconds)
        While Not Done() And Now < Until
            Application.DoEvents()
        End While
    End Sub

    <Fact>
    Public Sub DeletionsInTheFavoritesFolderClearTheLinksOfWhatWasDeletedOnly()
        Dim Inner As String = Nothing, Root As String = Nothing
        'a favourite at the top of the set that has the name of the one in Work
        Dim Top As String = Stand.Add("L", "inner", "I")
        Dim f As MainForm = Open(Inner, Root)
        f.MenuItem14.PerformClick()
        'the folder's event alone, as when it comes before those of the files in it
        f.FileSystemWatcher2.EnableRaisingEvents = False
        Directory.Delete(Path.Combine(Fav, "Work"), True)
        Pump(Function() Link(Inner) = "")
        f.FileSystemWatcher2.EnableRaisingEvents = True
        Assert.Equal("", Link(Inner))
        Assert.True(File.Exists(Path.Combine(Fav, "inner.url")))
        Assert.Equal("I", Link(Top))

        File.Delete(Path.Combine(Fav, "root.url"))
        Pump(Function() Link(Root) = "")
        Assert.Equal("", Link(Root))
        Assert.DoesNotContain(Root, Stand.List(f, f.TreeView1.Nodes(1)))
        Assert.Contains(Top, Stand.List(f, f.TreeView1.Nodes(1)))

        'the tray's network favourites hold no IE set: a file deleted there clears no link
        f.网络收藏夹ToolStripMenuItem.PerformClick()
        File.Delete(Path.Combine(Fav, "inner.url"))
        Pump(Function() False, 2)
        Assert.Equal("I", Link(Top))
        f.Dispose()
    End Sub

    'GetMyPath: a nested IE id gives the folders above it; CheckChar drops what a file name cannot hold.
    <Fact>
    Public Sub GetMyPathFollowsNestedIdsAndCheckCharCleansNames()
        Dim t As New DataTable
        t.Columns.Add("Type")
        t.Columns.Add("FName")
        t.Columns.Add("FIDIE1")
        t.Rows.Add("D", "Work", "I001")
        t.Rows.Add("D", "Sub", "I001002")
        t.Rows.Add("D", "Else", "I002")
        Assert.Equal("Work\Sub\", New YwFiles().GetMyPath(t.Select(), "I001002", "FIDIE1"))
        Assert.Equal("", New YwFiles().GetMyPath(t.Select(), "I", "FIDIE1"))
        Assert.Equal("ab c.d", CheckChar("a\/:*?""<>|b c.d"))
    End Sub
End Class
