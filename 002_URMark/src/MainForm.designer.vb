Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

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
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenu
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents FileSystemWatcher3 As System.IO.FileSystemWatcher
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents M1_Copy As System.Windows.Forms.MenuItem
    Friend WithEvents M1_Cut As System.Windows.Forms.MenuItem
    Friend WithEvents M1_Del As System.Windows.Forms.MenuItem
    Friend WithEvents M1_Logout As System.Windows.Forms.MenuItem
    Friend WithEvents M1_Past As System.Windows.Forms.MenuItem
    Friend WithEvents M1_Rename As System.Windows.Forms.MenuItem
    Friend WithEvents M1_add As System.Windows.Forms.MenuItem
    Friend WithEvents M2_Add As System.Windows.Forms.MenuItem
    Friend WithEvents M2_Copy As System.Windows.Forms.MenuItem
    Friend WithEvents M2_Cut As System.Windows.Forms.MenuItem
    Friend WithEvents M2_Del As System.Windows.Forms.MenuItem
    Friend WithEvents M2_List As System.Windows.Forms.MenuItem
    Friend WithEvents M2_Open As System.Windows.Forms.MenuItem
    Friend WithEvents M2_Past As System.Windows.Forms.MenuItem
    Friend WithEvents M2_Rename As System.Windows.Forms.MenuItem
    Friend WithEvents M2_Shear As System.Windows.Forms.MenuItem
    Friend WithEvents M2_ViewTitle As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TCreateD As System.Windows.Forms.Timer
    Friend WithEvents TestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents 关于AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 关于URMarkAToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 工具TToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 意见和建议ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 搜索SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 文件FToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 注销LToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 注销用户UToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 登陆LToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 统计CToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 软件升级DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 软件注册ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 退出QToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 退出QToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

End Class
