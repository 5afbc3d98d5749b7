<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.P1 = New System.Windows.Forms.PictureBox()
        Me.BKey = New System.Windows.Forms.Button()
        Me.TCDKey = New System.Windows.Forms.TextBox()
        Me.LCDKey = New System.Windows.Forms.Label()
        Me.LKey = New System.Windows.Forms.Label()
        Me.TKey = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TCopy = New System.Windows.Forms.TextBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.TH1 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TH3 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TH2 = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Pico = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.ZuiXiaoHua = New System.Windows.Forms.Panel()
        Me.GuanBi = New System.Windows.Forms.Panel()
        Me.Pa = New System.Windows.Forms.Panel()
        Me.Pb = New System.Windows.Forms.Panel()
        Me.Pc = New System.Windows.Forms.Panel()
        Me.Pd = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.T105 = New System.Windows.Forms.CheckBox()
        Me.LYiChouWanJiang = New System.Windows.Forms.Label()
        Me.LWenOrImgStr = New System.Windows.Forms.Label()
        Me.LChouJiangQiShu = New System.Windows.Forms.Label()
        Me.La = New System.Windows.Forms.Label()
        Me.Lb = New System.Windows.Forms.Label()
        Me.Lc = New System.Windows.Forms.Label()
        Me.Ld = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.SuspendLayout()
        '
        'P1
        '
        Me.P1.Location = New System.Drawing.Point(555, 37)
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(90, 90)
        Me.P1.TabIndex = 26
        Me.P1.TabStop = False
        '
        'BKey
        '
        Me.BKey.Location = New System.Drawing.Point(482, 90)
        Me.BKey.Name = "BKey"
        Me.BKey.Size = New System.Drawing.Size(60, 21)
        Me.BKey.TabIndex = 24
        Me.BKey.Text = "注册"
        Me.BKey.UseVisualStyleBackColor = True
        '
        'TCDKey
        '
        Me.TCDKey.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.TCDKey.Location = New System.Drawing.Point(124, 90)
        Me.TCDKey.Name = "TCDKey"
        Me.TCDKey.Size = New System.Drawing.Size(341, 21)
        Me.TCDKey.TabIndex = 23
        '
        'LCDKey
        '
        Me.LCDKey.AutoSize = True
        Me.LCDKey.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.LCDKey.Location = New System.Drawing.Point(65, 93)
        Me.LCDKey.Name = "LCDKey"
        Me.LCDKey.Size = New System.Drawing.Size(53, 12)
        Me.LCDKey.TabIndex = 22
        Me.LCDKey.Text = "序列号："
        '
        'LKey
        '
        Me.LKey.AutoSize = True
        Me.LKey.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.LKey.Location = New System.Drawing.Point(64, 67)
        Me.LKey.Name = "LKey"
        Me.LKey.Size = New System.Drawing.Size(53, 12)
        Me.LKey.TabIndex = 21
        Me.LKey.Text = "机器码："
        '
        'TKey
        '
        Me.TKey.Enabled = False
        Me.TKey.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.TKey.Location = New System.Drawing.Point(123, 61)
        Me.TKey.Name = "TKey"
        Me.TKey.Size = New System.Drawing.Size(341, 21)
        Me.TKey.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(55, 480)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 12)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "(默认密码：1)"
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label3.Location = New System.Drawing.Point(31, 480)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(743, 72)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "注：在抽奖界面可以直接拖拽排版" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "按键盘【回车】键或【空格】空格键开启或停止抽奖。    按【F1】显示抽奖封面" & _
          "    按【F2】下一奖品显示    按【Esc】键退出抽奖界面" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "按【F7】显示当前中奖结果   按【F8】显示中奖结果   按【F5】清空当前页面  " & _
          " 按【F4】临时补奖    按【F6】弃奖" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(379, 36)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(89, 12)
        Me.LinkLabel1.TabIndex = 29
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "淘宝购买序列号"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(269, 36)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(89, 12)
        Me.LinkLabel2.TabIndex = 30
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "官网购买序列号"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label6.Location = New System.Drawing.Point(717, 579)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "网站："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label5.Location = New System.Drawing.Point(540, 579)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "网店："
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.LinkColor = System.Drawing.Color.DodgerBlue
        Me.LinkLabel4.Location = New System.Drawing.Point(749, 579)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(167, 12)
        Me.LinkLabel4.TabIndex = 41
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "lottery-app.example/haoyun"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.LinkColor = System.Drawing.Color.DodgerBlue
        Me.LinkLabel3.Location = New System.Drawing.Point(579, 579)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(125, 12)
        Me.LinkLabel3.TabIndex = 40
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "demo-shop.example"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label4.Location = New System.Drawing.Point(31, 579)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(503, 12)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "联系QQ：100000001  手机：13800000004、13800000002、13800000003  固话：010-00000000"
        Me.ToolTip1.SetToolTip(Me.Label4, "联系QQ：100000001  手机：13800000004、13800000001、13800000002、13800000003  固话：010-0000000" & _
        "0  手机号也是微信号")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(5, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(461, 12)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "【当前为好运抽奖软件试用版，有30个号码的限制，试用满意后请购买正" & _
            "版序列号。】"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.LinkLabel2)
        Me.Panel1.Location = New System.Drawing.Point(17, 135)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(471, 58)
        Me.Panel1.TabIndex = 45
        '
        'Timer1
        '
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.Label50)
        Me.Panel2.Controls.Add(Me.Label49)
        Me.Panel2.Controls.Add(Me.TCopy)
        Me.Panel2.Controls.Add(Me.Button9)
        Me.Panel2.Controls.Add(Me.Label41)
        Me.Panel2.Controls.Add(Me.TH1)
        Me.Panel2.Controls.Add(Me.Label44)
        Me.Panel2.Controls.Add(Me.TH3)
        Me.Panel2.Controls.Add(Me.Label43)
        Me.Panel2.Controls.Add(Me.TH2)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.LKey)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.TKey)
        Me.Panel2.Controls.Add(Me.LCDKey)
        Me.Panel2.Controls.Add(Me.TCDKey)
        Me.Panel2.Controls.Add(Me.BKey)
        Me.Panel2.Controls.Add(Me.P1)
        Me.Panel2.Location = New System.Drawing.Point(78, 241)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(838, 209)
        Me.Panel2.TabIndex = 46
        Me.Panel2.Visible = False
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(124, 37)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(203, 12)
        Me.Label50.TabIndex = 347
        Me.Label50.Text = "好运抽奖软件11（单机版）-20210528"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(53, 37)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(65, 12)
        Me.Label49.TabIndex = 346
        Me.Label49.Text = "软件版本："
        '
        'TCopy
        '
        Me.TCopy.Enabled = False
        Me.TCopy.Location = New System.Drawing.Point(649, 154)
        Me.TCopy.Multiline = True
        Me.TCopy.Name = "TCopy"
        Me.TCopy.Size = New System.Drawing.Size(26, 43)
        Me.TCopy.TabIndex = 345
        Me.TCopy.Visible = False
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(481, 61)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(60, 21)
        Me.Button9.TabIndex = 344
        Me.Button9.Text = "复制"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(52, 12)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(65, 12)
        Me.Label41.TabIndex = 343
        Me.Label41.Text = "计算机名："
        '
        'TH1
        '
        Me.TH1.Enabled = False
        Me.TH1.Location = New System.Drawing.Point(123, 9)
        Me.TH1.Name = "TH1"
        Me.TH1.Size = New System.Drawing.Size(147, 21)
        Me.TH1.TabIndex = 342
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(521, 179)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 12)
        Me.Label44.TabIndex = 341
        Me.Label44.Text = "标识码："
        Me.Label44.Visible = False
        '
        'TH3
        '
        Me.TH3.Enabled = False
        Me.TH3.Location = New System.Drawing.Point(580, 176)
        Me.TH3.Name = "TH3"
        Me.TH3.Size = New System.Drawing.Size(57, 21)
        Me.TH3.TabIndex = 340
        Me.TH3.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(521, 145)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(53, 12)
        Me.Label43.TabIndex = 339
        Me.Label43.Text = "标识类："
        Me.Label43.Visible = False
        '
        'TH2
        '
        Me.TH2.Enabled = False
        Me.TH2.Location = New System.Drawing.Point(580, 142)
        Me.TH2.Name = "TH2"
        Me.TH2.Size = New System.Drawing.Size(57, 21)
        Me.TH2.TabIndex = 338
        Me.TH2.Visible = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.BackgroundImage = CType(resources.GetObject("Panel4.BackgroundImage"), System.Drawing.Image)
        Me.Panel4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel4.Location = New System.Drawing.Point(38, 58)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(20, 20)
        Me.Panel4.TabIndex = 337
        Me.ToolTip1.SetToolTip(Me.Panel4, "点击查看正式版与使用版的区别")
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.BackgroundImage = CType(resources.GetObject("Panel3.BackgroundImage"), System.Drawing.Image)
        Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel3.Location = New System.Drawing.Point(796, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(30, 32)
        Me.Panel3.TabIndex = 55
        '
        'Button3
        '
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.Location = New System.Drawing.Point(939, 569)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(45, 22)
        Me.Button3.TabIndex = 47
        Me.Button3.Text = "注册"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label7.Location = New System.Drawing.Point(379, 438)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 12)
        Me.Label7.TabIndex = 48
        Me.Label7.Text = "抽奖启动屏幕"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(462, 435)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(124, 20)
        Me.ComboBox1.TabIndex = 49
        '
        'Pico
        '
        Me.Pico.BackColor = System.Drawing.Color.Transparent
        Me.Pico.BackgroundImage = CType(resources.GetObject("Pico.BackgroundImage"), System.Drawing.Image)
        Me.Pico.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Pico.Location = New System.Drawing.Point(9, 8)
        Me.Pico.Name = "Pico"
        Me.Pico.Size = New System.Drawing.Size(16, 16)
        Me.Pico.TabIndex = 53
        Me.ToolTip1.SetToolTip(Me.Pico, "好运抽奖软件11")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(31, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 12)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "好运抽奖软件11"
        Me.ToolTip1.SetToolTip(Me.Label8, "好运抽奖软件11")
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.BackgroundImage = CType(resources.GetObject("Panel5.BackgroundImage"), System.Drawing.Image)
        Me.Panel5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel5.Location = New System.Drawing.Point(601, 432)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(20, 20)
        Me.Panel5.TabIndex = 338
        Me.ToolTip1.SetToolTip(Me.Panel5, "点击查看如何投放到LED屏幕")
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.BackgroundImage = CType(resources.GetObject("Panel6.BackgroundImage"), System.Drawing.Image)
        Me.Panel6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel6.Location = New System.Drawing.Point(647, 274)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(20, 20)
        Me.Panel6.TabIndex = 339
        Me.ToolTip1.SetToolTip(Me.Panel6, "点击查看启动抽奖/继续抽奖/重新开始抽奖的区别")
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Transparent
        Me.Panel7.BackgroundImage = CType(resources.GetObject("Panel7.BackgroundImage"), System.Drawing.Image)
        Me.Panel7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel7.Location = New System.Drawing.Point(296, 472)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(20, 20)
        Me.Panel7.TabIndex = 340
        Me.ToolTip1.SetToolTip(Me.Panel7, "点击查看快捷键使用说明")
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.Transparent
        Me.Panel9.BackgroundImage = CType(resources.GetObject("Panel9.BackgroundImage"), System.Drawing.Image)
        Me.Panel9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel9.Location = New System.Drawing.Point(4, 4)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(38, 38)
        Me.Panel9.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Panel9, "点击访问全能转盘抽奖软件，支持语音报奖，用户互动。")
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label12.ForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label12.Location = New System.Drawing.Point(46, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(101, 12)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "语音报奖用户互动"
        Me.ToolTip1.SetToolTip(Me.Label12, "点击访问全能转盘抽奖软件，支持语音报奖，用户互动。")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(46, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(83, 12)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "转盘抽奖软件"
        Me.ToolTip1.SetToolTip(Me.Label11, "点击访问全能转盘抽奖软件，支持语音报奖，用户互动。")
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.Transparent
        Me.Panel11.BackgroundImage = CType(resources.GetObject("Panel11.BackgroundImage"), System.Drawing.Image)
        Me.Panel11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel11.Location = New System.Drawing.Point(4, 4)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(38, 38)
        Me.Panel11.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Panel11, "点击访问微信3D墙签到抽奖游戏互动软件")
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label13.ForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label13.Location = New System.Drawing.Point(46, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(101, 12)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "微信签到抽奖游戏"
        Me.ToolTip1.SetToolTip(Me.Label13, "点击访问微信3D墙签到抽奖游戏互动软件")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label14.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(46, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(84, 12)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "微信3D墙互动"
        Me.ToolTip1.SetToolTip(Me.Label14, "点击访问微信3D墙签到抽奖游戏互动软件")
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.Transparent
        Me.Panel12.BackgroundImage = CType(resources.GetObject("Panel12.BackgroundImage"), System.Drawing.Image)
        Me.Panel12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel12.Location = New System.Drawing.Point(849, 264)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(30, 33)
        Me.Panel12.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Panel12, "点击重置抽奖状态")
        '
        'ZuiXiaoHua
        '
        Me.ZuiXiaoHua.BackColor = System.Drawing.Color.Transparent
        Me.ZuiXiaoHua.BackgroundImage = CType(resources.GetObject("ZuiXiaoHua.BackgroundImage"), System.Drawing.Image)
        Me.ZuiXiaoHua.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ZuiXiaoHua.Location = New System.Drawing.Point(928, 0)
        Me.ZuiXiaoHua.Name = "ZuiXiaoHua"
        Me.ZuiXiaoHua.Size = New System.Drawing.Size(30, 25)
        Me.ZuiXiaoHua.TabIndex = 55
        '
        'GuanBi
        '
        Me.GuanBi.BackColor = System.Drawing.Color.Transparent
        Me.GuanBi.BackgroundImage = CType(resources.GetObject("GuanBi.BackgroundImage"), System.Drawing.Image)
        Me.GuanBi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GuanBi.Location = New System.Drawing.Point(958, 0)
        Me.GuanBi.Name = "GuanBi"
        Me.GuanBi.Size = New System.Drawing.Size(30, 25)
        Me.GuanBi.TabIndex = 54
        '
        'Pa
        '
        Me.Pa.BackColor = System.Drawing.Color.Transparent
        Me.Pa.BackgroundImage = CType(resources.GetObject("Pa.BackgroundImage"), System.Drawing.Image)
        Me.Pa.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Pa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pa.Location = New System.Drawing.Point(153, 271)
        Me.Pa.Name = "Pa"
        Me.Pa.Size = New System.Drawing.Size(112, 112)
        Me.Pa.TabIndex = 56
        '
        'Pb
        '
        Me.Pb.BackColor = System.Drawing.Color.Transparent
        Me.Pb.BackgroundImage = CType(resources.GetObject("Pb.BackgroundImage"), System.Drawing.Image)
        Me.Pb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Pb.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pb.Location = New System.Drawing.Point(342, 271)
        Me.Pb.Name = "Pb"
        Me.Pb.Size = New System.Drawing.Size(112, 112)
        Me.Pb.TabIndex = 57
        '
        'Pc
        '
        Me.Pc.BackColor = System.Drawing.Color.Transparent
        Me.Pc.BackgroundImage = CType(resources.GetObject("Pc.BackgroundImage"), System.Drawing.Image)
        Me.Pc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Pc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pc.Location = New System.Drawing.Point(531, 271)
        Me.Pc.Name = "Pc"
        Me.Pc.Size = New System.Drawing.Size(112, 112)
        Me.Pc.TabIndex = 58
        '
        'Pd
        '
        Me.Pd.BackColor = System.Drawing.Color.Transparent
        Me.Pd.BackgroundImage = CType(resources.GetObject("Pd.BackgroundImage"), System.Drawing.Image)
        Me.Pd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Pd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pd.Location = New System.Drawing.Point(720, 271)
        Me.Pd.Name = "Pd"
        Me.Pd.Size = New System.Drawing.Size(112, 112)
        Me.Pd.TabIndex = 57
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(863, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 59
        Me.Label9.Text = "使用帮助"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.Yellow
        Me.Label10.Location = New System.Drawing.Point(442, 206)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 60
        Me.Label10.Text = "系统提示"
        '
        'T105
        '
        Me.T105.AutoSize = True
        Me.T105.Location = New System.Drawing.Point(841, 432)
        Me.T105.Name = "T105"
        Me.T105.Size = New System.Drawing.Size(132, 16)
        Me.T105.TabIndex = 252
        Me.T105.Text = "启动显示抽奖封面页"
        Me.T105.UseVisualStyleBackColor = True
        Me.T105.Visible = False
        '
        'LYiChouWanJiang
        '
        Me.LYiChouWanJiang.AutoSize = True
        Me.LYiChouWanJiang.Location = New System.Drawing.Point(69, 348)
        Me.LYiChouWanJiang.Name = "LYiChouWanJiang"
        Me.LYiChouWanJiang.Size = New System.Drawing.Size(11, 12)
        Me.LYiChouWanJiang.TabIndex = 255
        Me.LYiChouWanJiang.Text = "0"
        Me.LYiChouWanJiang.Visible = False
        '
        'LWenOrImgStr
        '
        Me.LWenOrImgStr.AutoSize = True
        Me.LWenOrImgStr.Location = New System.Drawing.Point(69, 327)
        Me.LWenOrImgStr.Name = "LWenOrImgStr"
        Me.LWenOrImgStr.Size = New System.Drawing.Size(0, 12)
        Me.LWenOrImgStr.TabIndex = 254
        Me.LWenOrImgStr.Visible = False
        '
        'LChouJiangQiShu
        '
        Me.LChouJiangQiShu.AutoSize = True
        Me.LChouJiangQiShu.Location = New System.Drawing.Point(26, 307)
        Me.LChouJiangQiShu.Name = "LChouJiangQiShu"
        Me.LChouJiangQiShu.Size = New System.Drawing.Size(0, 12)
        Me.LChouJiangQiShu.TabIndex = 253
        Me.LChouJiangQiShu.Visible = False
        '
        'La
        '
        Me.La.AutoSize = True
        Me.La.Cursor = System.Windows.Forms.Cursors.Hand
        Me.La.Location = New System.Drawing.Point(181, 396)
        Me.La.Name = "La"
        Me.La.Size = New System.Drawing.Size(53, 12)
        Me.La.TabIndex = 256
        Me.La.Text = "抽奖设置"
        '
        'Lb
        '
        Me.Lb.AutoSize = True
        Me.Lb.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lb.Location = New System.Drawing.Point(369, 396)
        Me.Lb.Name = "Lb"
        Me.Lb.Size = New System.Drawing.Size(53, 12)
        Me.Lb.TabIndex = 257
        Me.Lb.Text = "启动抽奖"
        '
        'Lc
        '
        Me.Lc.AutoSize = True
        Me.Lc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Lc.Location = New System.Drawing.Point(545, 396)
        Me.Lc.Name = "Lc"
        Me.Lc.Size = New System.Drawing.Size(77, 12)
        Me.Lc.TabIndex = 258
        Me.Lc.Text = "重新开始抽奖"
        '
        'Ld
        '
        Me.Ld.AutoSize = True
        Me.Ld.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Ld.Location = New System.Drawing.Point(734, 396)
        Me.Ld.Name = "Ld"
        Me.Ld.Size = New System.Drawing.Size(77, 12)
        Me.Ld.TabIndex = 259
        Me.Ld.Text = "查看中奖数据"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel8.Controls.Add(Me.Panel9)
        Me.Panel8.Controls.Add(Me.Label12)
        Me.Panel8.Controls.Add(Me.Label11)
        Me.Panel8.Location = New System.Drawing.Point(837, 508)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(160, 46)
        Me.Panel8.TabIndex = 341
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Controls.Add(Me.Label13)
        Me.Panel10.Controls.Add(Me.Label14)
        Me.Panel10.Location = New System.Drawing.Point(837, 456)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(160, 46)
        Me.Panel10.TabIndex = 342
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(892, 264)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 30)
        Me.Button1.TabIndex = 343
        Me.Button1.Text = "重新开始抽奖"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Timer2
        '
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel12)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Ld)
        Me.Controls.Add(Me.Lc)
        Me.Controls.Add(Me.Lb)
        Me.Controls.Add(Me.La)
        Me.Controls.Add(Me.LYiChouWanJiang)
        Me.Controls.Add(Me.LWenOrImgStr)
        Me.Controls.Add(Me.LChouJiangQiShu)
        Me.Controls.Add(Me.T105)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Pd)
        Me.Controls.Add(Me.Pc)
        Me.Controls.Add(Me.Pb)
        Me.Controls.Add(Me.Pa)
        Me.Controls.Add(Me.ZuiXiaoHua)
        Me.Controls.Add(Me.GuanBi)
        Me.Controls.Add(Me.Pico)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LinkLabel4)
        Me.Controls.Add(Me.LinkLabel3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "好运抽奖软件11"
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents P1 As System.Windows.Forms.PictureBox
    Friend WithEvents BKey As System.Windows.Forms.Button
    Friend WithEvents TCDKey As System.Windows.Forms.TextBox
    Friend WithEvents LCDKey As System.Windows.Forms.Label
    Friend WithEvents LKey As System.Windows.Forms.Label
    Friend WithEvents TKey As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Pico As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ZuiXiaoHua As System.Windows.Forms.Panel
    Friend WithEvents GuanBi As System.Windows.Forms.Panel
    Friend WithEvents Pa As System.Windows.Forms.Panel
    Friend WithEvents Pb As System.Windows.Forms.Panel
    Friend WithEvents Pc As System.Windows.Forms.Panel
    Friend WithEvents Pd As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents T105 As System.Windows.Forms.CheckBox
    Friend WithEvents LYiChouWanJiang As System.Windows.Forms.Label
    Friend WithEvents LWenOrImgStr As System.Windows.Forms.Label
    Friend WithEvents LChouJiangQiShu As System.Windows.Forms.Label
    Friend WithEvents La As System.Windows.Forms.Label
    Friend WithEvents Lb As System.Windows.Forms.Label
    Friend WithEvents Lc As System.Windows.Forms.Label
    Friend WithEvents Ld As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents TH3 As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents TH2 As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents TH1 As System.Windows.Forms.TextBox
    Friend WithEvents TCopy As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Timer2 As System.Windows.Forms.Timer

End Class
