Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents M2_Perpaty As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents FileSystemWatcher2 As System.IO.FileSystemWatcher
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    Friend WithEvents 使用帮助HToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M1_ClearRecycled As System.Windows.Forms.MenuItem
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents M1_Choose As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents 密码修改ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 自动登录AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 设置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents M2_Review As System.Windows.Forms.MenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 工作收藏夹ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 娱乐收藏夹ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 私人收藏ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 网络收藏夹ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 本地收藏夹ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M2_ClearLink As System.Windows.Forms.MenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents M2_ViewIcon As System.Windows.Forms.MenuItem
    Friend WithEvents M2_ViewList As System.Windows.Forms.MenuItem

End Class
