<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QzSafe
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QzSafe))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.显示程序ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.隐藏程序ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.退出程序ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.sct_qzsafe = New System.ServiceProcess.ServiceController()
        Me.tim_cheServiceState = New System.Windows.Forms.Timer(Me.components)
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.setServerValue = New System.Windows.Forms.Button()
        Me.T_Port = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.cheUDF = New System.Windows.Forms.CheckBox()
        Me.xitonganquanjindu = New System.Windows.Forms.GroupBox()
        Me.PbarSys = New System.Windows.Forms.ProgressBar()
        Me.labsys = New System.Windows.Forms.Label()
        Me.Chedump = New System.Windows.Forms.CheckBox()
        Me.CheAll = New System.Windows.Forms.CheckBox()
        Me.cheSata = New System.Windows.Forms.CheckBox()
        Me.CheAdmin = New System.Windows.Forms.CheckBox()
        Me.ChServ = New System.Windows.Forms.CheckBox()
        Me.CheIISP = New System.Windows.Forms.CheckBox()
        Me.Chehappy = New System.Windows.Forms.CheckBox()
        Me.chesys = New System.Windows.Forms.CheckBox()
        Me.che445 = New System.Windows.Forms.CheckBox()
        Me.cheipc = New System.Windows.Forms.CheckBox()
        Me.butsyssafe = New System.Windows.Forms.Button()
        Me.cheActive = New System.Windows.Forms.CheckBox()
        Me.cheStopRun = New System.Windows.Forms.CheckBox()
        Me.CheSet = New System.Windows.Forms.CheckBox()
        Me.chearp = New System.Windows.Forms.CheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.gb_search = New System.Windows.Forms.GroupBox()
        Me.lab_search = New System.Windows.Forms.Label()
        Me.pb_search = New System.Windows.Forms.ProgressBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btn_search = New System.Windows.Forms.Button()
        Me.txt_SearchFloder = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.labSearch = New System.Windows.Forms.Label()
        Me.SafeBut = New System.Windows.Forms.Button()
        Me.GroupBox = New System.Windows.Forms.GroupBox()
        Me.GroupLog = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btn_start = New System.Windows.Forms.Button()
        Me.lab_ServiceState = New System.Windows.Forms.Label()
        Me.btn_stop = New System.Windows.Forms.Button()
        Me.CheSafe_Log = New System.Windows.Forms.CheckBox()
        Me.CheBack = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chk_AllDisk = New System.Windows.Forms.CheckBox()
        Me.btn_delmca = New System.Windows.Forms.Button()
        Me.btn_addmca = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lstV = New System.Windows.Forms.ListView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_macSize = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AddCodes = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextFilter = New System.Windows.Forms.TextBox()
        Me.ButChanFilTer = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.fbd_search = New System.Windows.Forms.FolderBrowserDialog()
        Me.fbd_mcalist = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.xitonganquanjindu.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.gb_search.SuspendLayout()
        Me.GroupBox.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(-12, -14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(563, 74)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.ErrorImage = Nothing
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(542, 60)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "清竹服务器安全管理工具 V1.2"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.显示程序ToolStripMenuItem, Me.隐藏程序ToolStripMenuItem, Me.退出程序ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(119, 70)
        '
        '显示程序ToolStripMenuItem
        '
        Me.显示程序ToolStripMenuItem.Name = "显示程序ToolStripMenuItem"
        Me.显示程序ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.显示程序ToolStripMenuItem.Text = "显示程序"
        '
        '隐藏程序ToolStripMenuItem
        '
        Me.隐藏程序ToolStripMenuItem.Name = "隐藏程序ToolStripMenuItem"
        Me.隐藏程序ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.隐藏程序ToolStripMenuItem.Text = "隐藏程序"
        '
        '退出程序ToolStripMenuItem1
        '
        Me.退出程序ToolStripMenuItem1.Name = "退出程序ToolStripMenuItem1"
        Me.退出程序ToolStripMenuItem1.Size = New System.Drawing.Size(118, 22)
        Me.退出程序ToolStripMenuItem1.Text = "退出程序"
        '
        'GroupBox2
        '
        Me.GroupBox2.Enabled = False
        Me.GroupBox2.Location = New System.Drawing.Point(-4, 321)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(534, 100)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "清竹科技 http://soft.calnolin.example"
        '
        'sct_qzsafe
        '
        Me.sct_qzsafe.ServiceName = "QzSafeService"
        '
        'tim_cheServiceState
        '
        Me.tim_cheServiceState.Interval = 1000
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.setServerValue)
        Me.TabPage2.Controls.Add(Me.T_Port)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(481, 223)
        Me.TabPage2.TabIndex = 8
        Me.TabPage2.Text = "系统设置"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'setServerValue
        '
        Me.setServerValue.Location = New System.Drawing.Point(248, 15)
        Me.setServerValue.Name = "setServerValue"
        Me.setServerValue.Size = New System.Drawing.Size(75, 23)
        Me.setServerValue.TabIndex = 26
        Me.setServerValue.Text = "确定设置"
        Me.setServerValue.UseVisualStyleBackColor = True
        '
        'T_Port
        '
        Me.T_Port.Location = New System.Drawing.Point(171, 17)
        Me.T_Port.Name = "T_Port"
        Me.T_Port.Size = New System.Drawing.Size(61, 21)
        Me.T_Port.TabIndex = 25
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 12)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "更改远程桌面(3389)端口："
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.cheUDF)
        Me.TabPage3.Controls.Add(Me.xitonganquanjindu)
        Me.TabPage3.Controls.Add(Me.Chedump)
        Me.TabPage3.Controls.Add(Me.CheAll)
        Me.TabPage3.Controls.Add(Me.cheSata)
        Me.TabPage3.Controls.Add(Me.CheAdmin)
        Me.TabPage3.Controls.Add(Me.ChServ)
        Me.TabPage3.Controls.Add(Me.CheIISP)
        Me.TabPage3.Controls.Add(Me.Chehappy)
        Me.TabPage3.Controls.Add(Me.chesys)
        Me.TabPage3.Controls.Add(Me.che445)
        Me.TabPage3.Controls.Add(Me.cheipc)
        Me.TabPage3.Controls.Add(Me.butsyssafe)
        Me.TabPage3.Controls.Add(Me.cheActive)
        Me.TabPage3.Controls.Add(Me.cheStopRun)
        Me.TabPage3.Controls.Add(Me.CheSet)
        Me.TabPage3.Controls.Add(Me.chearp)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(481, 223)
        Me.TabPage3.TabIndex = 5
        Me.TabPage3.Text = "系统安全"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'cheUDF
        '
        Me.cheUDF.AutoSize = True
        Me.cheUDF.Location = New System.Drawing.Point(12, 155)
        Me.cheUDF.Name = "cheUDF"
        Me.cheUDF.Size = New System.Drawing.Size(186, 16)
        Me.cheUDF.TabIndex = 40
        Me.cheUDF.Text = "udf.dll提权防护[MSQL需设置]"
        Me.cheUDF.UseVisualStyleBackColor = True
        '
        'xitonganquanjindu
        '
        Me.xitonganquanjindu.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.xitonganquanjindu.Controls.Add(Me.PbarSys)
        Me.xitonganquanjindu.Controls.Add(Me.labsys)
        Me.xitonganquanjindu.Enabled = False
        Me.xitonganquanjindu.Location = New System.Drawing.Point(82, 54)
        Me.xitonganquanjindu.Name = "xitonganquanjindu"
        Me.xitonganquanjindu.Size = New System.Drawing.Size(290, 73)
        Me.xitonganquanjindu.TabIndex = 33
        Me.xitonganquanjindu.TabStop = False
        '
        'PbarSys
        '
        Me.PbarSys.Location = New System.Drawing.Point(6, 20)
        Me.PbarSys.Name = "PbarSys"
        Me.PbarSys.Size = New System.Drawing.Size(278, 18)
        Me.PbarSys.Step = 1
        Me.PbarSys.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PbarSys.TabIndex = 17
        '
        'labsys
        '
        Me.labsys.Location = New System.Drawing.Point(4, 48)
        Me.labsys.Name = "labsys"
        Me.labsys.Size = New System.Drawing.Size(280, 15)
        Me.labsys.TabIndex = 16
        Me.labsys.Text = "当前操作 "
        '
        'Chedump
        '
        Me.Chedump.AutoSize = True
        Me.Chedump.Location = New System.Drawing.Point(12, 133)
        Me.Chedump.Name = "Chedump"
        Me.Chedump.Size = New System.Drawing.Size(138, 16)
        Me.Chedump.TabIndex = 39
        Me.Chedump.Text = "禁止dump file的产生"
        Me.Chedump.UseVisualStyleBackColor = True
        '
        'CheAll
        '
        Me.CheAll.AutoSize = True
        Me.CheAll.Location = New System.Drawing.Point(12, 177)
        Me.CheAll.Name = "CheAll"
        Me.CheAll.Size = New System.Drawing.Size(78, 16)
        Me.CheAll.TabIndex = 38
        Me.CheAll.Text = "全选/反选"
        Me.CheAll.UseVisualStyleBackColor = True
        '
        'cheSata
        '
        Me.cheSata.AutoSize = True
        Me.cheSata.Location = New System.Drawing.Point(203, 155)
        Me.cheSata.Name = "cheSata"
        Me.cheSata.Size = New System.Drawing.Size(240, 16)
        Me.cheSata.TabIndex = 31
        Me.cheSata.Text = "各磁盘只留管理员、系统组完全控制权限"
        Me.cheSata.UseVisualStyleBackColor = True
        '
        'CheAdmin
        '
        Me.CheAdmin.AutoSize = True
        Me.CheAdmin.Location = New System.Drawing.Point(204, 111)
        Me.CheAdmin.Name = "CheAdmin"
        Me.CheAdmin.Size = New System.Drawing.Size(168, 16)
        Me.CheAdmin.TabIndex = 37
        Me.CheAdmin.Text = "禁止系统自动启动管理共享"
        Me.CheAdmin.UseVisualStyleBackColor = True
        '
        'ChServ
        '
        Me.ChServ.AutoSize = True
        Me.ChServ.Location = New System.Drawing.Point(12, 89)
        Me.ChServ.Name = "ChServ"
        Me.ChServ.Size = New System.Drawing.Size(180, 16)
        Me.ChServ.TabIndex = 36
        Me.ChServ.Text = "禁止系统自动启动服务器共享"
        Me.ChServ.UseVisualStyleBackColor = True
        '
        'CheIISP
        '
        Me.CheIISP.AutoSize = True
        Me.CheIISP.Location = New System.Drawing.Point(204, 133)
        Me.CheIISP.Name = "CheIISP"
        Me.CheIISP.Size = New System.Drawing.Size(114, 16)
        Me.CheIISP.TabIndex = 35
        Me.CheIISP.Text = "防范IIS溢出攻击"
        Me.CheIISP.UseVisualStyleBackColor = True
        '
        'Chehappy
        '
        Me.Chehappy.AutoSize = True
        Me.Chehappy.Location = New System.Drawing.Point(12, 67)
        Me.Chehappy.Name = "Chehappy"
        Me.Chehappy.Size = New System.Drawing.Size(120, 16)
        Me.Chehappy.TabIndex = 34
        Me.Chehappy.Text = "去除欢乐时光威胁"
        Me.Chehappy.UseVisualStyleBackColor = True
        '
        'chesys
        '
        Me.chesys.AutoSize = True
        Me.chesys.Location = New System.Drawing.Point(204, 89)
        Me.chesys.Name = "chesys"
        Me.chesys.Size = New System.Drawing.Size(144, 16)
        Me.chesys.TabIndex = 32
        Me.chesys.Text = "配置系统危险组件权限"
        Me.chesys.UseVisualStyleBackColor = True
        '
        'che445
        '
        Me.che445.AutoSize = True
        Me.che445.Location = New System.Drawing.Point(204, 67)
        Me.che445.Name = "che445"
        Me.che445.Size = New System.Drawing.Size(90, 16)
        Me.che445.TabIndex = 30
        Me.che445.Text = "关闭445端口"
        Me.che445.UseVisualStyleBackColor = True
        '
        'cheipc
        '
        Me.cheipc.AutoSize = True
        Me.cheipc.Location = New System.Drawing.Point(12, 111)
        Me.cheipc.Name = "cheipc"
        Me.cheipc.Size = New System.Drawing.Size(132, 16)
        Me.cheipc.TabIndex = 29
        Me.cheipc.Text = "禁止用户建立空连接"
        Me.cheipc.UseVisualStyleBackColor = True
        '
        'butsyssafe
        '
        Me.butsyssafe.Location = New System.Drawing.Point(384, 177)
        Me.butsyssafe.Name = "butsyssafe"
        Me.butsyssafe.Size = New System.Drawing.Size(75, 23)
        Me.butsyssafe.TabIndex = 28
        Me.butsyssafe.Text = "开始操作"
        Me.butsyssafe.UseVisualStyleBackColor = True
        '
        'cheActive
        '
        Me.cheActive.AutoSize = True
        Me.cheActive.Location = New System.Drawing.Point(204, 45)
        Me.cheActive.Name = "cheActive"
        Me.cheActive.Size = New System.Drawing.Size(264, 16)
        Me.cheActive.TabIndex = 27
        Me.cheActive.Text = "禁止通过Web方式查看系统用户和IIS站点列表"
        Me.cheActive.UseVisualStyleBackColor = True
        '
        'cheStopRun
        '
        Me.cheStopRun.AutoSize = True
        Me.cheStopRun.Location = New System.Drawing.Point(204, 23)
        Me.cheStopRun.Name = "cheStopRun"
        Me.cheStopRun.Size = New System.Drawing.Size(168, 16)
        Me.cheStopRun.TabIndex = 26
        Me.cheStopRun.Text = "禁用重命名方式加载启动项"
        Me.cheStopRun.UseVisualStyleBackColor = True
        '
        'CheSet
        '
        Me.CheSet.AutoSize = True
        Me.CheSet.Location = New System.Drawing.Point(12, 23)
        Me.CheSet.Name = "CheSet"
        Me.CheSet.Size = New System.Drawing.Size(162, 16)
        Me.CheSet.TabIndex = 25
        Me.CheSet.Text = "防止WINDOWS[粘置键]漏洞"
        Me.CheSet.UseVisualStyleBackColor = True
        '
        'chearp
        '
        Me.chearp.AutoSize = True
        Me.chearp.Location = New System.Drawing.Point(12, 45)
        Me.chearp.Name = "chearp"
        Me.chearp.Size = New System.Drawing.Size(114, 16)
        Me.chearp.TabIndex = 24
        Me.chearp.Text = "防止ARP欺骗攻击"
        Me.chearp.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.gb_search)
        Me.TabPage4.Controls.Add(Me.pb_search)
        Me.TabPage4.Controls.Add(Me.Label5)
        Me.TabPage4.Controls.Add(Me.btn_search)
        Me.TabPage4.Controls.Add(Me.txt_SearchFloder)
        Me.TabPage4.Controls.Add(Me.Label4)
        Me.TabPage4.Controls.Add(Me.labSearch)
        Me.TabPage4.Controls.Add(Me.SafeBut)
        Me.TabPage4.Controls.Add(Me.GroupBox)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(481, 223)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "WEB木马查杀"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'gb_search
        '
        Me.gb_search.Controls.Add(Me.lab_search)
        Me.gb_search.Location = New System.Drawing.Point(45, 68)
        Me.gb_search.Name = "gb_search"
        Me.gb_search.Size = New System.Drawing.Size(376, 53)
        Me.gb_search.TabIndex = 1
        Me.gb_search.TabStop = False
        Me.gb_search.Visible = False
        '
        'lab_search
        '
        Me.lab_search.AutoSize = True
        Me.lab_search.Location = New System.Drawing.Point(118, 17)
        Me.lab_search.Name = "lab_search"
        Me.lab_search.Size = New System.Drawing.Size(131, 24)
        Me.lab_search.TabIndex = 0
        Me.lab_search.Text = "文件统计中，请稍候..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "文件总数："
        '
        'pb_search
        '
        Me.pb_search.Location = New System.Drawing.Point(99, 39)
        Me.pb_search.Name = "pb_search"
        Me.pb_search.Size = New System.Drawing.Size(366, 23)
        Me.pb_search.TabIndex = 16
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "查杀进度："
        '
        'btn_search
        '
        Me.btn_search.Location = New System.Drawing.Point(390, 11)
        Me.btn_search.Name = "btn_search"
        Me.btn_search.Size = New System.Drawing.Size(75, 23)
        Me.btn_search.TabIndex = 14
        Me.btn_search.Text = "浏览..."
        Me.btn_search.UseVisualStyleBackColor = True
        '
        'txt_SearchFloder
        '
        Me.txt_SearchFloder.Location = New System.Drawing.Point(99, 13)
        Me.txt_SearchFloder.Name = "txt_SearchFloder"
        Me.txt_SearchFloder.ReadOnly = True
        Me.txt_SearchFloder.Size = New System.Drawing.Size(285, 21)
        Me.txt_SearchFloder.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 12)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "自定义扫描："
        '
        'labSearch
        '
        Me.labSearch.AutoSize = True
        Me.labSearch.Location = New System.Drawing.Point(14, 68)
        Me.labSearch.Name = "labSearch"
        Me.labSearch.Size = New System.Drawing.Size(53, 12)
        Me.labSearch.TabIndex = 11
        Me.labSearch.Text = "已扫描："
        '
        'SafeBut
        '
        Me.SafeBut.Location = New System.Drawing.Point(390, 194)
        Me.SafeBut.Name = "SafeBut"
        Me.SafeBut.Size = New System.Drawing.Size(75, 23)
        Me.SafeBut.TabIndex = 0
        Me.SafeBut.Text = "开始查杀"
        Me.SafeBut.UseVisualStyleBackColor = True
        '
        'GroupBox
        '
        Me.GroupBox.Controls.Add(Me.GroupLog)
        Me.GroupBox.Location = New System.Drawing.Point(16, 83)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.Size = New System.Drawing.Size(449, 105)
        Me.GroupBox.TabIndex = 4
        Me.GroupBox.TabStop = False
        Me.GroupBox.Text = "最近记录："
        '
        'GroupLog
        '
        Me.GroupLog.Location = New System.Drawing.Point(6, 17)
        Me.GroupLog.Name = "GroupLog"
        Me.GroupLog.Size = New System.Drawing.Size(437, 76)
        Me.GroupLog.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(481, 223)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "WEB木马防火墙"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btn_start)
        Me.GroupBox4.Controls.Add(Me.lab_ServiceState)
        Me.GroupBox4.Controls.Add(Me.btn_stop)
        Me.GroupBox4.Controls.Add(Me.CheSafe_Log)
        Me.GroupBox4.Controls.Add(Me.CheBack)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 165)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(475, 55)
        Me.GroupBox4.TabIndex = 27
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "实时监控"
        '
        'btn_start
        '
        Me.btn_start.Location = New System.Drawing.Point(113, 23)
        Me.btn_start.Name = "btn_start"
        Me.btn_start.Size = New System.Drawing.Size(75, 23)
        Me.btn_start.TabIndex = 18
        Me.btn_start.Text = "启动服务"
        Me.btn_start.UseVisualStyleBackColor = True
        '
        'lab_ServiceState
        '
        Me.lab_ServiceState.AutoSize = True
        Me.lab_ServiceState.Location = New System.Drawing.Point(6, 28)
        Me.lab_ServiceState.Name = "lab_ServiceState"
        Me.lab_ServiceState.Size = New System.Drawing.Size(101, 12)
        Me.lab_ServiceState.TabIndex = 17
        Me.lab_ServiceState.Text = "服务状态：未启动"
        '
        'btn_stop
        '
        Me.btn_stop.Location = New System.Drawing.Point(194, 23)
        Me.btn_stop.Name = "btn_stop"
        Me.btn_stop.Size = New System.Drawing.Size(75, 23)
        Me.btn_stop.TabIndex = 19
        Me.btn_stop.Text = "停止服务"
        Me.btn_stop.UseVisualStyleBackColor = True
        '
        'CheSafe_Log
        '
        Me.CheSafe_Log.AutoSize = True
        Me.CheSafe_Log.Location = New System.Drawing.Point(275, 27)
        Me.CheSafe_Log.Name = "CheSafe_Log"
        Me.CheSafe_Log.Size = New System.Drawing.Size(72, 16)
        Me.CheSafe_Log.TabIndex = 22
        Me.CheSafe_Log.Text = "开启日志"
        Me.CheSafe_Log.UseVisualStyleBackColor = True
        '
        'CheBack
        '
        Me.CheBack.AutoSize = True
        Me.CheBack.Location = New System.Drawing.Point(353, 27)
        Me.CheBack.Name = "CheBack"
        Me.CheBack.Size = New System.Drawing.Size(90, 16)
        Me.CheBack.TabIndex = 25
        Me.CheBack.Text = "备份WEB木马"
        Me.CheBack.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chk_AllDisk)
        Me.GroupBox3.Controls.Add(Me.btn_delmca)
        Me.GroupBox3.Controls.Add(Me.btn_addmca)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.lstV)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txt_macSize)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.AddCodes)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.TextFilter)
        Me.GroupBox3.Controls.Add(Me.ButChanFilTer)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(475, 156)
        Me.GroupBox3.TabIndex = 26
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "防火墙设置（修改任何设置请重启监控服务及本控制台）"
        '
        'chk_AllDisk
        '
        Me.chk_AllDisk.AutoSize = True
        Me.chk_AllDisk.Location = New System.Drawing.Point(8, 112)
        Me.chk_AllDisk.Name = "chk_AllDisk"
        Me.chk_AllDisk.Size = New System.Drawing.Size(72, 28)
        Me.chk_AllDisk.TabIndex = 33
        Me.chk_AllDisk.Text = "全盘监控" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(耗CPU)"
        Me.chk_AllDisk.UseVisualStyleBackColor = True
        '
        'btn_delmca
        '
        Me.btn_delmca.Location = New System.Drawing.Point(262, 122)
        Me.btn_delmca.Name = "btn_delmca"
        Me.btn_delmca.Size = New System.Drawing.Size(75, 23)
        Me.btn_delmca.TabIndex = 32
        Me.btn_delmca.Text = "删除"
        Me.btn_delmca.UseVisualStyleBackColor = True
        '
        'btn_addmca
        '
        Me.btn_addmca.Location = New System.Drawing.Point(261, 92)
        Me.btn_addmca.Name = "btn_addmca"
        Me.btn_addmca.Size = New System.Drawing.Size(75, 23)
        Me.btn_addmca.TabIndex = 31
        Me.btn_addmca.Text = "添加"
        Me.btn_addmca.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 92)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "监控目录："
        '
        'lstV
        '
        Me.lstV.FullRowSelect = True
        Me.lstV.Location = New System.Drawing.Point(84, 92)
        Me.lstV.Name = "lstV"
        Me.lstV.Size = New System.Drawing.Size(171, 58)
        Me.lstV.TabIndex = 29
        Me.lstV.UseCompatibleStateImageBehavior = False
        Me.lstV.View = System.Windows.Forms.View.Details
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(133, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(257, 12)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "KB 监控时不超过这个值，不限文件大小则填写0"
        '
        'txt_macSize
        '
        Me.txt_macSize.Location = New System.Drawing.Point(84, 61)
        Me.txt_macSize.Name = "txt_macSize"
        Me.txt_macSize.Size = New System.Drawing.Size(43, 21)
        Me.txt_macSize.TabIndex = 27
        Me.txt_macSize.Text = "512"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 63)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "文件大小："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(82, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(305, 12)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "不带.，每个类型用英文字符,隔开。示例：asp,aspx,php"
        '
        'AddCodes
        '
        Me.AddCodes.Location = New System.Drawing.Point(394, 122)
        Me.AddCodes.Name = "AddCodes"
        Me.AddCodes.Size = New System.Drawing.Size(75, 23)
        Me.AddCodes.TabIndex = 24
        Me.AddCodes.Text = "特征码管理"
        Me.AddCodes.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "文件类型："
        '
        'TextFilter
        '
        Me.TextFilter.Location = New System.Drawing.Point(84, 20)
        Me.TextFilter.Name = "TextFilter"
        Me.TextFilter.Size = New System.Drawing.Size(304, 21)
        Me.TextFilter.TabIndex = 20
        '
        'ButChanFilTer
        '
        Me.ButChanFilTer.Location = New System.Drawing.Point(394, 59)
        Me.ButChanFilTer.Name = "ButChanFilTer"
        Me.ButChanFilTer.Size = New System.Drawing.Size(75, 23)
        Me.ButChanFilTer.TabIndex = 23
        Me.ButChanFilTer.Text = "保存设置"
        Me.ButChanFilTer.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(12, 66)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(489, 249)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.LinkLabel1)
        Me.TabPage5.Controls.Add(Me.TextBox1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(481, 223)
        Me.TabPage5.TabIndex = 9
        Me.TabPage5.Text = "关于"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(16, 186)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(131, 12)
        Me.LinkLabel1.TabIndex = 7
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://soft.calnolin.example"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.TextBox1.Location = New System.Drawing.Point(18, 24)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(447, 159)
        Me.TextBox1.TabIndex = 6
        Me.TextBox1.Text = "清竹服务器安全管理工具" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "版本 V1.3正式版" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(C) 2011 清竹服务器安全小组" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "保留所有权利" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "--------------------------------------------" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "声明：" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "清竹科技对本软件产品不提供任何保证，不对任何用户因本软件所遭遇到的任" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "何理论上的或实际上的损失承担责任，不对用户使用本软件造成的任何后果承担" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "责任。"
        '
        'fbd_search
        '
        Me.fbd_search.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.fbd_search.ShowNewFolderButton = False
        '
        'QzSafe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(512, 354)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "QzSafe"
        Me.Text = "清竹服务器安全管理工具"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.xitonganquanjindu.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.gb_search.ResumeLayout(False)
        Me.gb_search.PerformLayout()
        Me.GroupBox.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 显示程序ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 隐藏程序ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 退出程序ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents sct_qzsafe As System.ServiceProcess.ServiceController
    Friend WithEvents tim_cheServiceState As System.Windows.Forms.Timer
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Private WithEvents labSearch As System.Windows.Forms.Label
    Friend WithEvents SafeBut As System.Windows.Forms.Button
    Friend WithEvents GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents GroupLog As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btn_stop As System.Windows.Forms.Button
    Friend WithEvents btn_start As System.Windows.Forms.Button
    Friend WithEvents lab_ServiceState As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AddCodes As System.Windows.Forms.Button
    Friend WithEvents CheBack As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextFilter As System.Windows.Forms.TextBox
    Friend WithEvents CheSafe_Log As System.Windows.Forms.CheckBox
    Friend WithEvents ButChanFilTer As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents setServerValue As System.Windows.Forms.Button
    Friend WithEvents T_Port As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cheUDF As System.Windows.Forms.CheckBox
    Friend WithEvents xitonganquanjindu As System.Windows.Forms.GroupBox
    Friend WithEvents PbarSys As System.Windows.Forms.ProgressBar
    Friend WithEvents labsys As System.Windows.Forms.Label
    Friend WithEvents Chedump As System.Windows.Forms.CheckBox
    Friend WithEvents CheAll As System.Windows.Forms.CheckBox
    Friend WithEvents cheSata As System.Windows.Forms.CheckBox
    Friend WithEvents CheAdmin As System.Windows.Forms.CheckBox
    Friend WithEvents ChServ As System.Windows.Forms.CheckBox
    Friend WithEvents CheIISP As System.Windows.Forms.CheckBox
    Friend WithEvents Chehappy As System.Windows.Forms.CheckBox
    Friend WithEvents chesys As System.Windows.Forms.CheckBox
    Friend WithEvents che445 As System.Windows.Forms.CheckBox
    Friend WithEvents cheipc As System.Windows.Forms.CheckBox
    Friend WithEvents butsyssafe As System.Windows.Forms.Button
    Friend WithEvents cheActive As System.Windows.Forms.CheckBox
    Friend WithEvents cheStopRun As System.Windows.Forms.CheckBox
    Friend WithEvents CheSet As System.Windows.Forms.CheckBox
    Friend WithEvents chearp As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btn_search As System.Windows.Forms.Button
    Friend WithEvents txt_SearchFloder As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents fbd_search As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pb_search As System.Windows.Forms.ProgressBar
    Friend WithEvents gb_search As System.Windows.Forms.GroupBox
    Friend WithEvents lab_search As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt_macSize As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btn_addmca As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lstV As System.Windows.Forms.ListView
    Friend WithEvents chk_AllDisk As System.Windows.Forms.CheckBox
    Friend WithEvents btn_delmca As System.Windows.Forms.Button
    Friend WithEvents fbd_mcalist As System.Windows.Forms.FolderBrowserDialog
End Class
