Option Strict Off

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("本地收藏夹")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("网络收藏夹")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("我的收藏夹", 0, 0, New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("我的IE收藏夹", 0, 0)
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("公用网络收藏夹", 3, 3)
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("IE收藏夹备份")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("历史")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("搜索")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("地址栏")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("打开的网站")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("采集箱", 4, 4, New System.Windows.Forms.TreeNode() {TreeNode6, TreeNode7, TreeNode8, TreeNode9, TreeNode10})
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("回收站", 4, 4)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.M1_Cut = New System.Windows.Forms.MenuItem
        Me.M1_Copy = New System.Windows.Forms.MenuItem
        Me.M1_Past = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.M1_add = New System.Windows.Forms.MenuItem
        Me.M1_Rename = New System.Windows.Forms.MenuItem
        Me.M1_Del = New System.Windows.Forms.MenuItem
        Me.M1_ClearRecycled = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.M1_Choose = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.M1_Logout = New System.Windows.Forms.MenuItem
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu
        Me.M2_Open = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.M2_ViewIcon = New System.Windows.Forms.MenuItem
        Me.M2_ViewList = New System.Windows.Forms.MenuItem
        Me.M2_ViewTitle = New System.Windows.Forms.MenuItem
        Me.M2_List = New System.Windows.Forms.MenuItem
        Me.MenuItem29 = New System.Windows.Forms.MenuItem
        Me.MenuItem30 = New System.Windows.Forms.MenuItem
        Me.MenuItem31 = New System.Windows.Forms.MenuItem
        Me.MenuItem32 = New System.Windows.Forms.MenuItem
        Me.M2_Review = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.M2_Cut = New System.Windows.Forms.MenuItem
        Me.M2_Copy = New System.Windows.Forms.MenuItem
        Me.M2_Past = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.M2_Add = New System.Windows.Forms.MenuItem
        Me.M2_Del = New System.Windows.Forms.MenuItem
        Me.M2_Rename = New System.Windows.Forms.MenuItem
        Me.M2_ClearLink = New System.Windows.Forms.MenuItem
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.M2_Shear = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.M2_Perpaty = New System.Windows.Forms.MenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TCreateD = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.工作收藏夹ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.娱乐收藏夹ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.私人收藏ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.网络收藏夹ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.本地收藏夹ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.登陆LToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.注销用户UToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.退出QToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.文件FToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.注销LToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.退出QToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.工具TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.搜索SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.统计CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.密码修改ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.自动登录AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.设置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.关于AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.使用帮助HToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.软件升级DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.软件注册ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.关于URMarkAToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.意见和建议ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher
        Me.FileSystemWatcher2 = New System.IO.FileSystemWatcher
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.FileSystemWatcher3 = New System.IO.FileSystemWatcher
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.ContextMenuStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileSystemWatcher2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.FileSystemWatcher3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Multiselect = True
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.M1_Cut, Me.M1_Copy, Me.M1_Past, Me.MenuItem3, Me.M1_add, Me.M1_Rename, Me.M1_Del, Me.M1_ClearRecycled, Me.MenuItem12, Me.M1_Choose, Me.MenuItem7, Me.M1_Logout})
        '
        'M1_Cut
        '
        Me.M1_Cut.Index = 0
        Me.M1_Cut.Text = "剪切(&T)"
        '
        'M1_Copy
        '
        Me.M1_Copy.Index = 1
        Me.M1_Copy.Text = "复制(&C)"
        '
        'M1_Past
        '
        Me.M1_Past.Index = 2
        Me.M1_Past.Text = "粘贴(&P)"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 3
        Me.MenuItem3.Text = "-"
        '
        'M1_add
        '
        Me.M1_add.Index = 4
        Me.M1_add.Text = "新增(&F)"
        '
        'M1_Rename
        '
        Me.M1_Rename.Index = 5
        Me.M1_Rename.Text = "重命名(&M)"
        '
        'M1_Del
        '
        Me.M1_Del.Index = 6
        Me.M1_Del.Text = "删除(&D)"
        '
        'M1_ClearRecycled
        '
        Me.M1_ClearRecycled.Index = 7
        Me.M1_ClearRecycled.Text = "清空回收站(&B)"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 8
        Me.MenuItem12.Text = "-"
        '
        'M1_Choose
        '
        Me.M1_Choose.Index = 9
        Me.M1_Choose.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem14, Me.MenuItem15, Me.MenuItem16})
        Me.M1_Choose.Text = "切换收藏夹(&U)"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 0
        Me.MenuItem14.Text = "工作收藏夹(&W)"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 1
        Me.MenuItem15.Text = "娱乐收藏夹(&R)"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 2
        Me.MenuItem16.Text = "私人收藏夹(&P)"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 10
        Me.MenuItem7.Text = "-"
        '
        'M1_Logout
        '
        Me.M1_Logout.Index = 11
        Me.M1_Logout.Text = "注销(&L)"
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
        Me.ImageList2.Images.SetKeyName(3, "")
        Me.ImageList2.Images.SetKeyName(4, "")
        Me.ImageList2.Images.SetKeyName(5, "")
        Me.ImageList2.Images.SetKeyName(6, "")
        Me.ImageList2.Images.SetKeyName(7, "")
        Me.ImageList2.Images.SetKeyName(8, "pic9.jpg")
        Me.ImageList2.Images.SetKeyName(9, "pic10.jpg")
        Me.ImageList2.Images.SetKeyName(10, "pic11.jpg")
        Me.ImageList2.Images.SetKeyName(11, "pic13.jpg")
        Me.ImageList2.Images.SetKeyName(12, "pic12.jpg")
        '
        'ContextMenu2
        '
        Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.M2_Open, Me.MenuItem1, Me.M2_List, Me.M2_Review, Me.MenuItem25, Me.M2_Cut, Me.M2_Copy, Me.M2_Past, Me.MenuItem21, Me.M2_Add, Me.M2_Del, Me.M2_Rename, Me.M2_ClearLink, Me.MenuItem26, Me.M2_Shear, Me.MenuItem10, Me.M2_Perpaty})
        '
        'M2_Open
        '
        Me.M2_Open.Index = 0
        Me.M2_Open.Text = "打开(&O)"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.M2_ViewIcon, Me.M2_ViewList, Me.M2_ViewTitle})
        Me.MenuItem1.Text = "查看方式(&V)"
        '
        'M2_ViewIcon
        '
        Me.M2_ViewIcon.Index = 0
        Me.M2_ViewIcon.Text = "图标(&N)"
        '
        'M2_ViewList
        '
        Me.M2_ViewList.Index = 1
        Me.M2_ViewList.Text = "列表(&L)"
        '
        'M2_ViewTitle
        '
        Me.M2_ViewTitle.Index = 2
        Me.M2_ViewTitle.Text = "详细信息(&D)"
        '
        'M2_List
        '
        Me.M2_List.Index = 2
        Me.M2_List.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem29, Me.MenuItem30, Me.MenuItem31, Me.MenuItem32})
        Me.M2_List.Text = "排列图标(&I)"
        '
        'MenuItem29
        '
        Me.MenuItem29.Index = 0
        Me.MenuItem29.Text = "按名称排序(&N)"
        '
        'MenuItem30
        '
        Me.MenuItem30.Index = 1
        Me.MenuItem30.Text = "按时间排序(&U)"
        '
        'MenuItem31
        '
        Me.MenuItem31.Index = 2
        Me.MenuItem31.Text = "按网站排序(&W)"
        '
        'MenuItem32
        '
        Me.MenuItem32.Index = 3
        Me.MenuItem32.Text = "按类型排序(&I)"
        '
        'M2_Review
        '
        Me.M2_Review.Index = 3
        Me.M2_Review.Text = "刷新(&E)"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 4
        Me.MenuItem25.Text = "-"
        '
        'M2_Cut
        '
        Me.M2_Cut.Index = 5
        Me.M2_Cut.Text = "剪切(&T)"
        '
        'M2_Copy
        '
        Me.M2_Copy.Index = 6
        Me.M2_Copy.Text = "复制(&C)"
        '
        'M2_Past
        '
        Me.M2_Past.Index = 7
        Me.M2_Past.Text = "粘贴(&P)"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 8
        Me.MenuItem21.Text = "-"
        '
        'M2_Add
        '
        Me.M2_Add.Index = 9
        Me.M2_Add.Text = "新增(&W)"
        '
        'M2_Del
        '
        Me.M2_Del.Index = 10
        Me.M2_Del.Text = "删除(&D)"
        '
        'M2_Rename
        '
        Me.M2_Rename.Index = 11
        Me.M2_Rename.Text = "重命名(&M)"
        '
        'M2_ClearLink
        '
        Me.M2_ClearLink.Index = 12
        Me.M2_ClearLink.Text = "清除IE链接(&C)"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 13
        Me.MenuItem26.Text = "-"
        '
        'M2_Shear
        '
        Me.M2_Shear.Index = 14
        Me.M2_Shear.Text = "推荐(&S)"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 15
        Me.MenuItem10.Text = "-"
        '
        'M2_Perpaty
        '
        Me.M2_Perpaty.Index = 16
        Me.M2_Perpaty.Text = "属性(&R)"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageList1.Images.SetKeyName(0, "Internet Document.ico")
        Me.ImageList1.Images.SetKeyName(1, "Internet Document1.ico")
        '
        'TCreateD
        '
        Me.TCreateD.Interval = 3000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "URMark:未登录"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.登陆LToolStripMenuItem, Me.ToolStripMenuItem2, Me.注销用户UToolStripMenuItem, Me.退出QToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(161, 98)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.工作收藏夹ToolStripMenuItem, Me.娱乐收藏夹ToolStripMenuItem, Me.私人收藏ToolStripMenuItem, Me.ToolStripMenuItem4, Me.网络收藏夹ToolStripMenuItem, Me.本地收藏夹ToolStripMenuItem})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem3.Text = "切换IE收藏夹(&C)"
        '
        '工作收藏夹ToolStripMenuItem
        '
        Me.工作收藏夹ToolStripMenuItem.Name = "工作收藏夹ToolStripMenuItem"
        Me.工作收藏夹ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.工作收藏夹ToolStripMenuItem.Text = "工作收藏夹(&W)"
        '
        '娱乐收藏夹ToolStripMenuItem
        '
        Me.娱乐收藏夹ToolStripMenuItem.Name = "娱乐收藏夹ToolStripMenuItem"
        Me.娱乐收藏夹ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.娱乐收藏夹ToolStripMenuItem.Text = "娱乐收藏夹(&R)"
        '
        '私人收藏ToolStripMenuItem
        '
        Me.私人收藏ToolStripMenuItem.Name = "私人收藏ToolStripMenuItem"
        Me.私人收藏ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.私人收藏ToolStripMenuItem.Text = "私人收藏夹(&P)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(145, 6)
        '
        '网络收藏夹ToolStripMenuItem
        '
        Me.网络收藏夹ToolStripMenuItem.Name = "网络收藏夹ToolStripMenuItem"
        Me.网络收藏夹ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.网络收藏夹ToolStripMenuItem.Text = "网络收藏夹(&N)"
        '
        '本地收藏夹ToolStripMenuItem
        '
        Me.本地收藏夹ToolStripMenuItem.Name = "本地收藏夹ToolStripMenuItem"
        Me.本地收藏夹ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.本地收藏夹ToolStripMenuItem.Text = "本地收藏夹(&L)"
        '
        '登陆LToolStripMenuItem
        '
        Me.登陆LToolStripMenuItem.Name = "登陆LToolStripMenuItem"
        Me.登陆LToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.登陆LToolStripMenuItem.Text = "打开URMark(&E)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(157, 6)
        '
        '注销用户UToolStripMenuItem
        '
        Me.注销用户UToolStripMenuItem.Image = CType(resources.GetObject("注销用户UToolStripMenuItem.Image"), System.Drawing.Image)
        Me.注销用户UToolStripMenuItem.Name = "注销用户UToolStripMenuItem"
        Me.注销用户UToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.注销用户UToolStripMenuItem.Text = "注销用户(&L)"
        '
        '退出QToolStripMenuItem
        '
        Me.退出QToolStripMenuItem.Image = CType(resources.GetObject("退出QToolStripMenuItem.Image"), System.Drawing.Image)
        Me.退出QToolStripMenuItem.Name = "退出QToolStripMenuItem"
        Me.退出QToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.退出QToolStripMenuItem.Text = "退出(&Q)"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.文件FToolStripMenuItem, Me.工具TToolStripMenuItem, Me.关于AToolStripMenuItem, Me.意见和建议ToolStripMenuItem, Me.TestToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(570, 24)
        Me.MenuStrip1.TabIndex = 30
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '文件FToolStripMenuItem
        '
        Me.文件FToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.注销LToolStripMenuItem, Me.退出QToolStripMenuItem1})
        Me.文件FToolStripMenuItem.Name = "文件FToolStripMenuItem"
        Me.文件FToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.文件FToolStripMenuItem.Text = "操作(&S)"
        '
        '注销LToolStripMenuItem
        '
        Me.注销LToolStripMenuItem.Image = CType(resources.GetObject("注销LToolStripMenuItem.Image"), System.Drawing.Image)
        Me.注销LToolStripMenuItem.Name = "注销LToolStripMenuItem"
        Me.注销LToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.注销LToolStripMenuItem.Text = "注销(&L)"
        '
        '退出QToolStripMenuItem1
        '
        Me.退出QToolStripMenuItem1.Image = CType(resources.GetObject("退出QToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.退出QToolStripMenuItem1.Name = "退出QToolStripMenuItem1"
        Me.退出QToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.退出QToolStripMenuItem1.Text = "退出(&Q)"
        '
        '工具TToolStripMenuItem
        '
        Me.工具TToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.搜索SToolStripMenuItem, Me.统计CToolStripMenuItem, Me.密码修改ToolStripMenuItem, Me.自动登录AToolStripMenuItem, Me.设置ToolStripMenuItem})
        Me.工具TToolStripMenuItem.Name = "工具TToolStripMenuItem"
        Me.工具TToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.工具TToolStripMenuItem.Text = "工具(&T)"
        '
        '搜索SToolStripMenuItem
        '
        Me.搜索SToolStripMenuItem.Image = My.Resources.Resources.Find
        Me.搜索SToolStripMenuItem.Name = "搜索SToolStripMenuItem"
        Me.搜索SToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.搜索SToolStripMenuItem.Text = "搜索(&F)"
        Me.搜索SToolStripMenuItem.Visible = False
        '
        '统计CToolStripMenuItem
        '
        Me.统计CToolStripMenuItem.Image = My.Resources.Resources.Count
        Me.统计CToolStripMenuItem.Name = "统计CToolStripMenuItem"
        Me.统计CToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.统计CToolStripMenuItem.Text = "统计(&C)"
        '
        '密码修改ToolStripMenuItem
        '
        Me.密码修改ToolStripMenuItem.Image = My.Resources.Resources.Key
        Me.密码修改ToolStripMenuItem.Name = "密码修改ToolStripMenuItem"
        Me.密码修改ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.密码修改ToolStripMenuItem.Text = "密码修改(&M)"
        '
        '自动登录AToolStripMenuItem
        '
        Me.自动登录AToolStripMenuItem.Name = "自动登录AToolStripMenuItem"
        Me.自动登录AToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.自动登录AToolStripMenuItem.Text = "自动登录(&A)"
        Me.自动登录AToolStripMenuItem.Visible = False
        '
        '设置ToolStripMenuItem
        '
        Me.设置ToolStripMenuItem.Image = My.Resources.Resources.Seticon
        Me.设置ToolStripMenuItem.Name = "设置ToolStripMenuItem"
        Me.设置ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.设置ToolStripMenuItem.Text = "设置(&S)"
        '
        '关于AToolStripMenuItem
        '
        Me.关于AToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.使用帮助HToolStripMenuItem, Me.ToolStripMenuItem6, Me.软件升级DToolStripMenuItem, Me.软件注册ToolStripMenuItem, Me.ToolStripMenuItem5, Me.关于URMarkAToolStripMenuItem1})
        Me.关于AToolStripMenuItem.Name = "关于AToolStripMenuItem"
        Me.关于AToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.关于AToolStripMenuItem.Text = "帮助(&H)"
        '
        '使用帮助HToolStripMenuItem
        '
        Me.使用帮助HToolStripMenuItem.Image = My.Resources.Resources.Help
        Me.使用帮助HToolStripMenuItem.Name = "使用帮助HToolStripMenuItem"
        Me.使用帮助HToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.使用帮助HToolStripMenuItem.Text = "使用帮助(&H)"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem6.Text = "信息泡泡(&P)"
        Me.ToolStripMenuItem6.Visible = False
        '
        '软件升级DToolStripMenuItem
        '
        Me.软件升级DToolStripMenuItem.Name = "软件升级DToolStripMenuItem"
        Me.软件升级DToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.软件升级DToolStripMenuItem.Text = "访问官方网站(&M)"
        Me.软件升级DToolStripMenuItem.Visible = False
        '
        '软件注册ToolStripMenuItem
        '
        Me.软件注册ToolStripMenuItem.Name = "软件注册ToolStripMenuItem"
        Me.软件注册ToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.软件注册ToolStripMenuItem.Text = "软件充值(&R)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem5.Text = "意见与建议(&S)"
        Me.ToolStripMenuItem5.Visible = False
        '
        '关于URMarkAToolStripMenuItem1
        '
        Me.关于URMarkAToolStripMenuItem1.Name = "关于URMarkAToolStripMenuItem1"
        Me.关于URMarkAToolStripMenuItem1.Size = New System.Drawing.Size(160, 22)
        Me.关于URMarkAToolStripMenuItem1.Text = "关于(&A)"
        '
        '意见和建议ToolStripMenuItem
        '
        Me.意见和建议ToolStripMenuItem.Name = "意见和建议ToolStripMenuItem"
        Me.意见和建议ToolStripMenuItem.Size = New System.Drawing.Size(95, 20)
        Me.意见和建议ToolStripMenuItem.Text = "意见和建议(&S)"
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.TestToolStripMenuItem.Text = "test"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 355)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(570, 22)
        Me.StatusStrip1.TabIndex = 31
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'TreeView1
        '
        Me.TreeView1.AllowDrop = True
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeView1.ContextMenu = Me.ContextMenu1
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TreeView1.HideSelection = False
        Me.TreeView1.HotTracking = True
        Me.TreeView1.ImageIndex = 1
        Me.TreeView1.ImageList = Me.ImageList2
        Me.TreeView1.Indent = 19
        Me.TreeView1.Location = New System.Drawing.Point(0, 24)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = ""
        TreeNode1.Text = "本地收藏夹"
        TreeNode2.Name = ""
        TreeNode2.Text = "网络收藏夹"
        TreeNode3.ImageIndex = 0
        TreeNode3.Name = ""
        TreeNode3.SelectedImageIndex = 0
        TreeNode3.Text = "我的收藏夹"
        TreeNode4.ImageIndex = 0
        TreeNode4.Name = ""
        TreeNode4.SelectedImageIndex = 0
        TreeNode4.Text = "我的IE收藏夹"
        TreeNode5.ImageIndex = 3
        TreeNode5.Name = ""
        TreeNode5.SelectedImageIndex = 3
        TreeNode5.Text = "公用网络收藏夹"
        TreeNode6.Name = "节点1"
        TreeNode6.Text = "IE收藏夹备份"
        TreeNode7.Name = ""
        TreeNode7.Text = "历史"
        TreeNode8.Name = ""
        TreeNode8.Text = "搜索"
        TreeNode9.Name = ""
        TreeNode9.Text = "地址栏"
        TreeNode10.Name = ""
        TreeNode10.Text = "打开的网站"
        TreeNode11.ImageIndex = 4
        TreeNode11.Name = ""
        TreeNode11.SelectedImageIndex = 4
        TreeNode11.Text = "采集箱"
        TreeNode12.ImageIndex = 4
        TreeNode12.Name = ""
        TreeNode12.SelectedImageIndex = 4
        TreeNode12.Text = "回收站"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode4, TreeNode5, TreeNode11, TreeNode12})
        Me.TreeView1.SelectedImageIndex = 2
        Me.TreeView1.ShowRootLines = False
        Me.TreeView1.Size = New System.Drawing.Size(169, 277)
        Me.TreeView1.TabIndex = 36
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(169, 24)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 277)
        Me.Splitter1.TabIndex = 37
        Me.Splitter1.TabStop = False
        '
        'ListView1
        '
        Me.ListView1.AllowColumnReorder = True
        Me.ListView1.AllowDrop = True
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.ContextMenu = Me.ContextMenu2
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.LabelEdit = True
        Me.ListView1.LargeImageList = Me.ImageList1
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(398, 276)
        Me.ListView1.SmallImageList = Me.ImageList3
        Me.ListView1.TabIndex = 38
        Me.ListView1.TileSize = New System.Drawing.Size(1, 1)
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.VirtualListSize = 4
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "名称"
        Me.ColumnHeader1.Width = 200
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "地址"
        Me.ColumnHeader2.Width = 180
        '
        'ImageList3
        '
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList3.Images.SetKeyName(0, "Internet Document2.ico")
        Me.ImageList3.Images.SetKeyName(1, "Internet Document.ico")
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.IncludeSubdirectories = True
        Me.FileSystemWatcher1.NotifyFilter = System.IO.NotifyFilters.DirectoryName
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'FileSystemWatcher2
        '
        Me.FileSystemWatcher2.EnableRaisingEvents = True
        Me.FileSystemWatcher2.Filter = "*.url"
        Me.FileSystemWatcher2.IncludeSubdirectories = True
        Me.FileSystemWatcher2.NotifyFilter = System.IO.NotifyFilters.FileName
        Me.FileSystemWatcher2.SynchronizingObject = Me
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(172, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.SplitContainer1.Panel1MinSize = 0
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListView1)
        Me.SplitContainer1.Panel2MinSize = 0
        Me.SplitContainer1.Size = New System.Drawing.Size(398, 277)
        Me.SplitContainer1.SplitterDistance = 0
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 48
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Size = New System.Drawing.Size(392, 0)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(335, 1)
        Me.Button1.Margin = New System.Windows.Forms.Padding(0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 21)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "搜索"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"本地搜索"})
        Me.ComboBox1.Location = New System.Drawing.Point(248, 17)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(77, 20)
        Me.ComboBox1.TabIndex = 1
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBox1.Location = New System.Drawing.Point(10, 1)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(232, 21)
        Me.TextBox1.TabIndex = 0
        '
        'FileSystemWatcher3
        '
        Me.FileSystemWatcher3.EnableRaisingEvents = True
        Me.FileSystemWatcher3.SynchronizingObject = Me
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Controls.Add(Me.WebBrowser1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 301)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(570, 54)
        Me.Panel1.TabIndex = 46
        '
        'WebBrowser1
        '
        Me.WebBrowser1.AllowNavigation = False
        Me.WebBrowser1.AllowWebBrowserDrop = False
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.Margin = New System.Windows.Forms.Padding(0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScrollBarsEnabled = False
        Me.WebBrowser1.Size = New System.Drawing.Size(570, 54)
        Me.WebBrowser1.TabIndex = 51
        Me.WebBrowser1.Url = New System.Uri("http://www.bramenix.example/urmark/files/ad.htm", System.UriKind.Absolute)
        Me.WebBrowser1.WebBrowserShortcutsEnabled = False
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(570, 377)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "URMark-测试版"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileSystemWatcher2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.FileSystemWatcher3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
