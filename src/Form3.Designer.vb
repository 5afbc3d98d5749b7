Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemFont = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemCenter = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemHide = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemAuto = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemMainAuto = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer6 = New System.Windows.Forms.Timer(Me.components)
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.L20 = New System.Windows.Forms.Label
        Me.L25 = New System.Windows.Forms.Label
        Me.LZhuangTai = New System.Windows.Forms.Label
        Me.LJXName = New System.Windows.Forms.Label
        Me.LJPName = New System.Windows.Forms.Label
        Me.LJPImg = New System.Windows.Forms.Panel
        Me.PLogo = New System.Windows.Forms.Panel
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LPaoMaDeng = New System.Windows.Forms.Label
        Me.MRight = New System.Windows.Forms.Label
        Me.LabelJX = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TJ18 = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Panel14 = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.T146 = New System.Windows.Forms.CheckBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.Panel18 = New System.Windows.Forms.Panel
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.TJ18, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel13.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemFont, Me.ToolStripMenuItem, Me.ToolStripMenuItemCenter, Me.ToolStripMenuItemHide, Me.ToolStripMenuItemAuto, Me.ToolStripMenuItemMainAuto})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'ToolStripMenuItemFont
        '
        Me.ToolStripMenuItemFont.Name = "ToolStripMenuItemFont"
        Me.ToolStripMenuItemFont.Text = "设置字体"
        '
        'ToolStripMenuItem
        '
        Me.ToolStripMenuItem.Name = "ToolStripMenuItem"
        Me.ToolStripMenuItem.Text = "字体颜色"
        '
        'ToolStripMenuItemCenter
        '
        Me.ToolStripMenuItemCenter.Name = "ToolStripMenuItemCenter"
        Me.ToolStripMenuItemCenter.Text = "居中"
        '
        'ToolStripMenuItemHide
        '
        Me.ToolStripMenuItemHide.Name = "ToolStripMenuItemHide"
        Me.ToolStripMenuItemHide.Text = "隐藏"
        '
        'ToolStripMenuItemAuto
        '
        Me.ToolStripMenuItemAuto.Name = "ToolStripMenuItemAuto"
        Me.ToolStripMenuItemAuto.Text = "自动排版"
        '
        'ToolStripMenuItemMainAuto
        '
        Me.ToolStripMenuItemMainAuto.Name = "ToolStripMenuItemMainAuto"
        Me.ToolStripMenuItemMainAuto.Text = "主界面自动排版"
        '
        'Timer1
        '
        Me.Timer1.Interval = 100
        '
        'Timer2
        '
        Me.Timer2.Interval = 90
        '
        'Timer3
        '
        Me.Timer3.Interval = 1000
        '
        'Timer4
        '
        Me.Timer4.Interval = 60000
        '
        'Timer5
        '
        Me.Timer5.Interval = 500
        '
        'Timer6
        '
        Me.Timer6.Interval = 1000
        '
        'L20
        '
        ' L20, L25, LZhuangTai, LJXName and LJPName get a blank Text so that they are not zero-sized
        ' when their windows are made: Mono leaves a zero-sized window out of the z-order, and the
        ' label then ends up behind Panel1.
        Me.L20.AutoSize = True
        Me.L20.BackColor = System.Drawing.Color.Transparent
        Me.L20.ContextMenuStrip = Me.ContextMenuStrip1
        Me.L20.Location = New System.Drawing.Point(400, 30)
        Me.L20.Name = "L20"
        Me.L20.Text = " "
        '
        'L25
        '
        Me.L25.AutoSize = True
        Me.L25.BackColor = System.Drawing.Color.Transparent
        Me.L25.ContextMenuStrip = Me.ContextMenuStrip1
        Me.L25.Location = New System.Drawing.Point(400, 86)
        Me.L25.Name = "L25"
        Me.L25.Text = " "
        '
        'LZhuangTai
        '
        Me.LZhuangTai.AutoSize = True
        Me.LZhuangTai.BackColor = System.Drawing.Color.Transparent
        Me.LZhuangTai.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LZhuangTai.Location = New System.Drawing.Point(400, 680)
        Me.LZhuangTai.Name = "LZhuangTai"
        Me.LZhuangTai.Text = " "
        '
        'LJXName
        '
        Me.LJXName.AutoSize = True
        Me.LJXName.BackColor = System.Drawing.Color.Transparent
        Me.LJXName.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LJXName.Location = New System.Drawing.Point(400, 175)
        Me.LJXName.Name = "LJXName"
        Me.LJXName.Text = " "
        '
        'LJPName
        '
        Me.LJPName.AutoSize = True
        Me.LJPName.BackColor = System.Drawing.Color.Transparent
        Me.LJPName.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LJPName.Location = New System.Drawing.Point(700, 300)
        Me.LJPName.Name = "LJPName"
        Me.LJPName.Text = " "
        '
        'LJPImg
        '
        Me.LJPImg.BackColor = System.Drawing.Color.Transparent
        Me.LJPImg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.LJPImg.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LJPImg.Location = New System.Drawing.Point(700, 350)
        Me.LJPImg.Name = "LJPImg"
        Me.LJPImg.Size = New System.Drawing.Size(200, 200)
        '
        'PLogo
        '
        Me.PLogo.BackColor = System.Drawing.Color.Transparent
        Me.PLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PLogo.ContextMenuStrip = Me.ContextMenuStrip1
        Me.PLogo.Location = New System.Drawing.Point(100, 100)
        Me.PLogo.Name = "PLogo"
        Me.PLogo.Size = New System.Drawing.Size(80, 80)
        '
        'PanelButton
        '
        Me.PanelButton.BackColor = System.Drawing.Color.Transparent
        Me.PanelButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelButton.ContextMenuStrip = Me.ContextMenuStrip1
        Me.PanelButton.Location = New System.Drawing.Point(422, 600)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(180, 50)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 768)
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.LPaoMaDeng)
        Me.Panel2.Location = New System.Drawing.Point(0, 728)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1024, 40)
        '
        'LPaoMaDeng
        '
        Me.LPaoMaDeng.AutoSize = True
        Me.LPaoMaDeng.BackColor = System.Drawing.Color.Transparent
        Me.LPaoMaDeng.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LPaoMaDeng.Location = New System.Drawing.Point(10, 10)
        Me.LPaoMaDeng.Name = "LPaoMaDeng"
        '
        'MRight
        '
        Me.MRight.AutoSize = True
        Me.MRight.BackColor = System.Drawing.Color.LightGray
        Me.MRight.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MRight.ForeColor = System.Drawing.Color.Red
        Me.MRight.Location = New System.Drawing.Point(333, 267)
        Me.MRight.Name = "MRight"
        Me.MRight.Text = "MRight"
        Me.MRight.Visible = False
        '
        'LabelJX
        '
        Me.LabelJX.AutoSize = True
        Me.LabelJX.Location = New System.Drawing.Point(10, 40)
        Me.LabelJX.Name = "LabelJX"
        Me.LabelJX.Text = "LabelJX"
        Me.LabelJX.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(10, 10)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.ComboBox1)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.TJ18)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.TextBox1)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Location = New System.Drawing.Point(332, 269)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(360, 230)
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(358, 30)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(8, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "补抽奖项"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.IndianRed
        Me.Panel5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel5.Location = New System.Drawing.Point(332, 5)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(20, 20)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "奖项："
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(110, 46)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(220, 20)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "数量："
        '
        'TJ18
        '
        Me.TJ18.Location = New System.Drawing.Point(110, 81)
        Me.TJ18.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.TJ18.Name = "TJ18"
        Me.TJ18.Size = New System.Drawing.Size(100, 21)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "名称："
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(110, 116)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(220, 21)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(20, 152)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "数量为0时不补抽。"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(90, 185)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 25)
        Me.Button1.Text = "确定"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(195, 185)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 25)
        Me.Button2.Text = "取消"
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.Panel13)
        Me.Panel6.Controls.Add(Me.Label11)
        Me.Panel6.Controls.Add(Me.ComboBox2)
        Me.Panel6.Controls.Add(Me.Label14)
        Me.Panel6.Controls.Add(Me.Panel15)
        Me.Panel6.Controls.Add(Me.Label12)
        Me.Panel6.Controls.Add(Me.TextBox2)
        Me.Panel6.Controls.Add(Me.Label13)
        Me.Panel6.Controls.Add(Me.NumericUpDown1)
        Me.Panel6.Controls.Add(Me.T146)
        Me.Panel6.Controls.Add(Me.Button6)
        Me.Panel6.Controls.Add(Me.Button5)
        Me.Panel6.Location = New System.Drawing.Point(272, 164)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(480, 440)
        Me.Panel6.Visible = False
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel13.Controls.Add(Me.Label10)
        Me.Panel13.Controls.Add(Me.Panel14)
        Me.Panel13.Location = New System.Drawing.Point(0, 0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(478, 30)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(8, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "弃奖补抽"
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.Color.IndianRed
        Me.Panel14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel14.Location = New System.Drawing.Point(452, 5)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(20, 20)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(20, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "奖项："
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Location = New System.Drawing.Point(120, 46)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(220, 20)
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(20, 80)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "勾选弃奖人员："
        '
        'Panel15
        '
        Me.Panel15.AutoScroll = True
        Me.Panel15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel15.Location = New System.Drawing.Point(20, 100)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(440, 200)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(20, 315)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "补抽名称："
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(120, 311)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(220, 21)
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(20, 345)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "补抽人数："
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(120, 341)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(100, 21)
        '
        'T146
        '
        Me.T146.AutoSize = True
        Me.T146.Location = New System.Drawing.Point(240, 343)
        Me.T146.Name = "T146"
        Me.T146.Text = "补抽"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(140, 395)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 25)
        Me.Button6.Text = "确定"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(265, 395)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 25)
        Me.Button5.Text = "取消"
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.Panel8)
        Me.Panel7.Controls.Add(Me.Label6)
        Me.Panel7.Controls.Add(Me.Button3)
        Me.Panel7.Location = New System.Drawing.Point(100, 100)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(600, 400)
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel8.Controls.Add(Me.Label7)
        Me.Panel8.Controls.Add(Me.Panel9)
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(600, 40)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(10, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "提示"
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.IndianRed
        Me.Panel9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel9.Location = New System.Drawing.Point(565, 5)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(30, 30)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "您使用的是未注册版本，请联系我们购买正式版序列号。"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(262, 355)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 25)
        Me.Button3.Text = "关闭"
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Controls.Add(Me.Label5)
        Me.Panel10.Controls.Add(Me.Button4)
        Me.Panel10.Location = New System.Drawing.Point(100, 100)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(600, 400)
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel11.Controls.Add(Me.Label8)
        Me.Panel11.Controls.Add(Me.Panel12)
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(600, 40)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(10, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "提示"
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.IndianRed
        Me.Panel12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel12.Location = New System.Drawing.Point(565, 5)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(30, 30)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "软件未经授权，请联系我们购买正式版序列号。"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(262, 355)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 25)
        Me.Button4.Text = "关闭"
        '
        'Panel16
        '
        Me.Panel16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel16.Controls.Add(Me.Panel17)
        Me.Panel16.Controls.Add(Me.Label16)
        Me.Panel16.Controls.Add(Me.Label17)
        Me.Panel16.Controls.Add(Me.Button7)
        Me.Panel16.Controls.Add(Me.Button8)
        Me.Panel16.Location = New System.Drawing.Point(332, 294)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(360, 180)
        Me.Panel16.Visible = False
        '
        'Panel17
        '
        Me.Panel17.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel17.Controls.Add(Me.Label15)
        Me.Panel17.Controls.Add(Me.Panel18)
        Me.Panel17.Location = New System.Drawing.Point(0, 0)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(358, 30)
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(8, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "抽奖结果"
        '
        'Panel18
        '
        Me.Panel18.BackColor = System.Drawing.Color.IndianRed
        Me.Panel18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel18.Location = New System.Drawing.Point(332, 5)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(20, 20)
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(20, 50)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "抽奖活动已结束。"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(20, 80)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "是否查看中奖结果？"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(90, 130)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(75, 25)
        Me.Button7.Text = "查看"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(195, 130)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(75, 25)
        Me.Button8.Text = "关闭"
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.MRight)
        Me.Controls.Add(Me.Panel16)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.LabelJX)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.L20)
        Me.Controls.Add(Me.L25)
        Me.Controls.Add(Me.LZhuangTai)
        Me.Controls.Add(Me.LJXName)
        Me.Controls.Add(Me.LJPName)
        Me.Controls.Add(Me.LJPImg)
        Me.Controls.Add(Me.PLogo)
        Me.Controls.Add(Me.PanelButton)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Form3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "抽奖"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.TJ18, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.Panel17.ResumeLayout(False)
        Me.Panel17.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
