Imports valviza.Form2
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form6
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

    Public Sub New()
        InitializeComponent()
    End Sub

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form6))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label14 = New System.Windows.Forms.Label
        Me.HM5 = New System.Windows.Forms.NumericUpDown
        Me.HM4 = New System.Windows.Forms.CheckBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.HM3 = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.HM2 = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.HM1 = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Button5 = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.B2 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.HM7 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.T163 = New System.Windows.Forms.NumericUpDown
        Me.HM13 = New System.Windows.Forms.CheckBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.HM11 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label11 = New System.Windows.Forms.Label
        Me.B3 = New System.Windows.Forms.Button
        Me.HM9 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.Button1 = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button11 = New System.Windows.Forms.Button
        Me.Page2 = New System.Windows.Forms.Panel
        Me.Page4 = New System.Windows.Forms.Panel
        Me.Page3 = New System.Windows.Forms.Panel
        Me.Page1 = New System.Windows.Forms.Panel
        Me.Button7 = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.TongjiL = New System.Windows.Forms.Label
        Me.PPage3 = New System.Windows.Forms.Panel
        Me.LPage = New System.Windows.Forms.Label
        Me.TPage = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.T165 = New System.Windows.Forms.ComboBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Tfuzhi = New System.Windows.Forms.TextBox
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.Label18 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.HM5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HM3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HM2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HM1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T163, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PPage3.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(7, 11)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(572, 136)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.HM5)
        Me.TabPage1.Controls.Add(Me.HM4)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.HM3)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.HM2)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.HM1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(564, 110)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "生成号码"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.Location = New System.Drawing.Point(370, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 12)
        Me.Label14.TabIndex = 25
        Me.Label14.Text = "例如3为001"
        '
        'HM5
        '
        Me.HM5.Location = New System.Drawing.Point(99, 36)
        Me.HM5.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.HM5.Name = "HM5"
        Me.HM5.Size = New System.Drawing.Size(68, 21)
        Me.HM5.TabIndex = 7
        '
        'HM4
        '
        Me.HM4.AutoSize = True
        Me.HM4.Location = New System.Drawing.Point(9, 39)
        Me.HM4.Name = "HM4"
        Me.HM4.Size = New System.Drawing.Size(84, 16)
        Me.HM4.TabIndex = 6
        Me.HM4.Text = "去除包含数"
        Me.HM4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(210, 71)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(105, 23)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "生成"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'HM3
        '
        Me.HM3.Location = New System.Drawing.Point(295, 35)
        Me.HM3.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.HM3.Name = "HM3"
        Me.HM3.Size = New System.Drawing.Size(68, 21)
        Me.HM3.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(193, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "号码位数(前补0)："
        '
        'HM2
        '
        Me.HM2.Location = New System.Drawing.Point(210, 8)
        Me.HM2.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.HM2.Name = "HM2"
        Me.HM2.Size = New System.Drawing.Size(68, 21)
        Me.HM2.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(145, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "最大号码："
        '
        'HM1
        '
        Me.HM1.Location = New System.Drawing.Point(71, 8)
        Me.HM1.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.HM1.Name = "HM1"
        Me.HM1.Size = New System.Drawing.Size(68, 21)
        Me.HM1.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "最小号码："
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.CheckBox1)
        Me.TabPage2.Controls.Add(Me.B2)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.HM7)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(564, 110)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "记事本文件导入"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Transparent
        Me.Button5.Location = New System.Drawing.Point(113, 3)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(200, 40)
        Me.Button5.TabIndex = 23
        Me.Button5.Text = "输入或复制粘贴抽奖名单"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(11, 9)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(96, 16)
        Me.CheckBox1.TabIndex = 21
        Me.CheckBox1.Text = "去除两端空格"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'B2
        '
        Me.B2.Image = CType(resources.GetObject("B2.Image"), System.Drawing.Image)
        Me.B2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.B2.Location = New System.Drawing.Point(432, 70)
        Me.B2.Name = "B2"
        Me.B2.Size = New System.Drawing.Size(108, 25)
        Me.B2.TabIndex = 7
        Me.B2.Text = "导入抽奖名单"
        Me.B2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.B2.UseVisualStyleBackColor = True
        Me.B2.Visible = False
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(9, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(549, 28)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "（记事本.txt文件格式要求：每行一个抽奖数据，可以是号码，也可以是姓名或其他信息）（抽奖进行中请不要改变抽奖名单，以免发生错乱）"
        '
        'HM7
        '
        Me.HM7.AllowDrop = True
        Me.HM7.Location = New System.Drawing.Point(300, 71)
        Me.HM7.Name = "HM7"
        Me.HM7.Size = New System.Drawing.Size(126, 21)
        Me.HM7.TabIndex = 1
        Me.HM7.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(224, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "选择txt文件："
        Me.Label1.Visible = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel3)
        Me.TabPage4.Controls.Add(Me.Panel5)
        Me.TabPage4.Controls.Add(Me.PictureBox1)
        Me.TabPage4.Controls.Add(Me.Label9)
        Me.TabPage4.Controls.Add(Me.T163)
        Me.TabPage4.Controls.Add(Me.HM13)
        Me.TabPage4.Controls.Add(Me.Button9)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Controls.Add(Me.HM11)
        Me.TabPage4.Controls.Add(Me.Label8)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(564, 110)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Excel电子表格文件导入"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.BackgroundImage = CType(resources.GetObject("Panel3.BackgroundImage"), System.Drawing.Image)
        Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel3.Location = New System.Drawing.Point(266, 81)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(20, 20)
        Me.Panel3.TabIndex = 244
        Me.ToolTip1.SetToolTip(Me.Panel3, "点击下载电子表格范本")
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.BackgroundImage = CType(resources.GetObject("Panel5.BackgroundImage"), System.Drawing.Image)
        Me.Panel5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel5.Location = New System.Drawing.Point(266, 55)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(20, 20)
        Me.Panel5.TabIndex = 242
        Me.ToolTip1.SetToolTip(Me.Panel5, "点击查看电子表格导入教程")
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(292, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(152, 87)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 22
        Me.PictureBox1.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(80, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(137, 12)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "两列数据之间间隔宽度："
        '
        'T163
        '
        Me.T163.Location = New System.Drawing.Point(218, 3)
        Me.T163.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.T163.Name = "T163"
        Me.T163.Size = New System.Drawing.Size(53, 21)
        Me.T163.TabIndex = 20
        Me.T163.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'HM13
        '
        Me.HM13.AutoSize = True
        Me.HM13.Checked = True
        Me.HM13.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HM13.Location = New System.Drawing.Point(8, 7)
        Me.HM13.Name = "HM13"
        Me.HM13.Size = New System.Drawing.Size(72, 16)
        Me.HM13.TabIndex = 19
        Me.HM13.Text = "去除表头"
        Me.HM13.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.Location = New System.Drawing.Point(217, 26)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(65, 25)
        Me.Button9.TabIndex = 16
        Me.Button9.Text = "导入"
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(16, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(428, 39)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "注：Excel格式要求：工作表名必须为Sheet1。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Excel文件后缀必须是.xls" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（如不是可选择Excel文" & _
            "件-另存-97-2003版本）"
        '
        'HM11
        '
        Me.HM11.Location = New System.Drawing.Point(108, 28)
        Me.HM11.Name = "HM11"
        Me.HM11.Size = New System.Drawing.Size(103, 21)
        Me.HM11.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 12)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "选择Excel文件："
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.B3)
        Me.TabPage3.Controls.Add(Me.HM9)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(564, 110)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "图片文件夹导入"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(16, 33)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(257, 12)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "请注意，图片支持格式.jpg、.gif、.bmp、.png"
        '
        'B3
        '
        Me.B3.Image = CType(resources.GetObject("B3.Image"), System.Drawing.Image)
        Me.B3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.B3.Location = New System.Drawing.Point(342, 7)
        Me.B3.Name = "B3"
        Me.B3.Size = New System.Drawing.Size(86, 25)
        Me.B3.TabIndex = 14
        Me.B3.Text = "导入图片"
        Me.B3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.B3, "删除原有数据，并导入新数据")
        Me.B3.UseVisualStyleBackColor = True
        '
        'HM9
        '
        Me.HM9.Location = New System.Drawing.Point(84, 8)
        Me.HM9.Name = "HM9"
        Me.HM9.Size = New System.Drawing.Size(255, 21)
        Me.HM9.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 12)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "选择文件夹："
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToOrderColumns = True
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(7, 211)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowTemplate.Height = 23
        Me.DataGridView2.Size = New System.Drawing.Size(568, 311)
        Me.DataGridView2.TabIndex = 18
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(461, 526)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 26)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(635, 64)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.Size = New System.Drawing.Size(436, 157)
        Me.DataGridView1.TabIndex = 5
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(74, 13)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(255, 23)
        Me.ProgressBar1.TabIndex = 16
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Location = New System.Drawing.Point(20, 556)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(533, 51)
        Me.Panel1.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Location = New System.Drawing.Point(335, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "正在导入"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Location = New System.Drawing.Point(16, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "正在导入"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(411, 181)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(164, 23)
        Me.Button11.TabIndex = 14
        Me.Button11.Text = "将所有已抽名单恢复成未抽"
        Me.ToolTip1.SetToolTip(Me.Button11, "点击重新开始抽奖按钮会自动将所有已抽名单恢复成未抽")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Page2
        '
        Me.Page2.BackgroundImage = CType(resources.GetObject("Page2.BackgroundImage"), System.Drawing.Image)
        Me.Page2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Page2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Page2.Location = New System.Drawing.Point(94, 6)
        Me.Page2.Name = "Page2"
        Me.Page2.Size = New System.Drawing.Size(12, 12)
        Me.Page2.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Page2, "最后一页")
        '
        'Page4
        '
        Me.Page4.BackgroundImage = CType(resources.GetObject("Page4.BackgroundImage"), System.Drawing.Image)
        Me.Page4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Page4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Page4.Location = New System.Drawing.Point(76, 6)
        Me.Page4.Name = "Page4"
        Me.Page4.Size = New System.Drawing.Size(12, 12)
        Me.Page4.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Page4, "下一页")
        '
        'Page3
        '
        Me.Page3.BackgroundImage = CType(resources.GetObject("Page3.BackgroundImage"), System.Drawing.Image)
        Me.Page3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Page3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Page3.Location = New System.Drawing.Point(21, 6)
        Me.Page3.Name = "Page3"
        Me.Page3.Size = New System.Drawing.Size(12, 12)
        Me.Page3.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Page3, "上一页")
        '
        'Page1
        '
        Me.Page1.BackgroundImage = CType(resources.GetObject("Page1.BackgroundImage"), System.Drawing.Image)
        Me.Page1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Page1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Page1.Location = New System.Drawing.Point(3, 6)
        Me.Page1.Name = "Page1"
        Me.Page1.Size = New System.Drawing.Size(12, 12)
        Me.Page1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.Page1, "第一页")
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Button7.Location = New System.Drawing.Point(392, 372)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(92, 23)
        Me.Button7.TabIndex = 1
        Me.Button7.Text = "导入"
        Me.ToolTip1.SetToolTip(Me.Button7, "确定数据后，点击导入按钮。")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 533)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(395, 12)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "注意:状态如果为作废将不会被抽取到,直接双击名单就可以修改名单内容."
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Location = New System.Drawing.Point(7, 471)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(356, 51)
        Me.Panel2.TabIndex = 19
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(32, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(143, 12)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "正在删除数据，请稍后..."
        '
        'TongjiL
        '
        Me.TongjiL.AutoSize = True
        Me.TongjiL.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.TongjiL.Location = New System.Drawing.Point(12, 188)
        Me.TongjiL.Name = "TongjiL"
        Me.TongjiL.Size = New System.Drawing.Size(53, 12)
        Me.TongjiL.TabIndex = 21
        Me.TongjiL.Text = "统计数据"
        '
        'PPage3
        '
        Me.PPage3.Controls.Add(Me.LPage)
        Me.PPage3.Controls.Add(Me.TPage)
        Me.PPage3.Controls.Add(Me.Page2)
        Me.PPage3.Controls.Add(Me.Page4)
        Me.PPage3.Controls.Add(Me.Page3)
        Me.PPage3.Controls.Add(Me.Page1)
        Me.PPage3.Location = New System.Drawing.Point(7, 181)
        Me.PPage3.Name = "PPage3"
        Me.PPage3.Size = New System.Drawing.Size(402, 24)
        Me.PPage3.TabIndex = 22
        Me.PPage3.Visible = False
        '
        'LPage
        '
        Me.LPage.AutoSize = True
        Me.LPage.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.LPage.Location = New System.Drawing.Point(115, 6)
        Me.LPage.Name = "LPage"
        Me.LPage.Size = New System.Drawing.Size(53, 12)
        Me.LPage.TabIndex = 22
        Me.LPage.Text = "统计数据"
        '
        'TPage
        '
        Me.TPage.Font = New System.Drawing.Font("宋体", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TPage.Location = New System.Drawing.Point(39, 3)
        Me.TPage.Name = "TPage"
        Me.TPage.Size = New System.Drawing.Size(30, 19)
        Me.TPage.TabIndex = 4
        Me.TPage.Text = "1"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(101, 152)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(70, 23)
        Me.Button2.TabIndex = 23
        Me.Button2.Text = "去重"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'T165
        '
        Me.T165.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T165.FormattingEnabled = True
        Me.T165.Items.AddRange(New Object() {"水平右到左滚动", "垂直下到上滚动"})
        Me.T165.Location = New System.Drawing.Point(10, 153)
        Me.T165.Name = "T165"
        Me.T165.Size = New System.Drawing.Size(83, 20)
        Me.T165.TabIndex = 390
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(177, 152)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(70, 23)
        Me.Button6.TabIndex = 391
        Me.Button6.Text = "打乱"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(474, 152)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(101, 23)
        Me.Button4.TabIndex = 392
        Me.Button4.Text = "删除所有数据"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel10.Controls.Add(Me.Label16)
        Me.Panel10.Controls.Add(Me.Label17)
        Me.Panel10.Controls.Add(Me.Tfuzhi)
        Me.Panel10.Controls.Add(Me.Button7)
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Location = New System.Drawing.Point(7, 11)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(Int_SmallSize, 400)
        Me.Panel10.TabIndex = 393
        Me.Panel10.Visible = False
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.Location = New System.Drawing.Point(9, 45)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(318, 17)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "输入或复制粘贴名单，一行一条数据。"
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.Location = New System.Drawing.Point(9, 375)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(318, 17)
        Me.Label17.TabIndex = 25
        Me.Label17.Text = "多列数据的名单请使用电子表格导入。"
        '
        'Tfuzhi
        '
        Me.Tfuzhi.BackColor = System.Drawing.Color.White
        Me.Tfuzhi.Location = New System.Drawing.Point(7, 63)
        Me.Tfuzhi.MaxLength = 327670000
        Me.Tfuzhi.Multiline = True
        Me.Tfuzhi.Name = "Tfuzhi"
        Me.Tfuzhi.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Tfuzhi.Size = New System.Drawing.Size(486, 305)
        Me.Tfuzhi.TabIndex = 2
        '
        'Panel11
        '
        Me.Panel11.BackgroundImage = CType(resources.GetObject("Panel11.BackgroundImage"), System.Drawing.Image)
        Me.Panel11.Controls.Add(Me.Panel12)
        Me.Panel11.Controls.Add(Me.Label18)
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(Int_SmallSize, 40)
        Me.Panel11.TabIndex = 0
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.Transparent
        Me.Panel12.BackgroundImage = CType(resources.GetObject("Panel12.BackgroundImage"), System.Drawing.Image)
        Me.Panel12.Location = New System.Drawing.Point(463, 4)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(30, 30)
        Me.Panel12.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.LightGray
        Me.Label18.Location = New System.Drawing.Point(6, 9)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(169, 19)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "复制粘贴数据导入"
        '
        'Form6
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(590, 561)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.T165)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.PPage3)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TongjiL)
        Me.Controls.Add(Me.Button11)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form6"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "抽奖名单管理"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.HM5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HM3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HM2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HM1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T163, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PPage3.ResumeLayout(False)
        Me.PPage3.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
