Imports System.Windows.Forms
Imports System.Drawing
Imports System.Runtime.InteropServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form8
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every Friend control is Nothing until InitializeComponent has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, and managed components
            ' must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                ' Timer1, ToolTip1 and ContextMenuStrip1 were built with Me.components, so
                ' disposing the container releases them. FontDialog1, ColorDialog1 and SoundPlayer
                ' were created without it, and this call does not reach them.
                components.Dispose()
            End If
        Finally
            ' The base Dispose sits in Finally so the window is still released if disposing the
            ' components throws.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form8))
        Me.L45 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemCenter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemHide = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemMainAuto = New System.Windows.Forms.ToolStripMenuItem()
        Me.L50 = New System.Windows.Forms.Label()
        Me.L67 = New System.Windows.Forms.Label()
        Me.L9 = New System.Windows.Forms.Label()
        Me.LDate = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LPaoMaDeng = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PLogo = New System.Windows.Forms.Panel()
        Me.MRight = New System.Windows.Forms.Label()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.LabelJX = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'L45
        '
        Me.L45.AutoSize = True
        Me.L45.BackColor = System.Drawing.Color.Transparent
        Me.L45.ContextMenuStrip = Me.ContextMenuStrip1
        Me.L45.Location = New System.Drawing.Point(113, 72)
        Me.L45.Name = "L45"
        Me.L45.Size = New System.Drawing.Size(0, 12)
        Me.L45.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemFont, Me.ToolStripMenuItem, Me.ToolStripMenuItemCenter, Me.ToolStripMenuItemHide, Me.ToolStripMenuItemMainAuto})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(161, 114)
        '
        'ToolStripMenuItemFont
        '
        Me.ToolStripMenuItemFont.Name = "ToolStripMenuItemFont"
        Me.ToolStripMenuItemFont.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItemFont.Text = "设置字体"
        '
        'ToolStripMenuItem
        '
        Me.ToolStripMenuItem.Name = "ToolStripMenuItem"
        Me.ToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem.Text = "字体颜色"
        '
        'ToolStripMenuItemCenter
        '
        Me.ToolStripMenuItemCenter.Name = "ToolStripMenuItemCenter"
        Me.ToolStripMenuItemCenter.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItemCenter.Text = "居中"
        '
        'ToolStripMenuItemHide
        '
        Me.ToolStripMenuItemHide.Name = "ToolStripMenuItemHide"
        Me.ToolStripMenuItemHide.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItemHide.Text = "隐藏"
        '
        'ToolStripMenuItemMainAuto
        '
        Me.ToolStripMenuItemMainAuto.Name = "ToolStripMenuItemMainAuto"
        Me.ToolStripMenuItemMainAuto.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItemMainAuto.Text = "主界面自动排版"
        '
        'L50
        '
        Me.L50.AutoSize = True
        Me.L50.BackColor = System.Drawing.Color.Transparent
        Me.L50.ContextMenuStrip = Me.ContextMenuStrip1
        Me.L50.Location = New System.Drawing.Point(113, 104)
        Me.L50.Name = "L50"
        Me.L50.Size = New System.Drawing.Size(0, 12)
        Me.L50.TabIndex = 1
        '
        'L67
        '
        Me.L67.AutoSize = True
        Me.L67.BackColor = System.Drawing.Color.Transparent
        Me.L67.ContextMenuStrip = Me.ContextMenuStrip1
        Me.L67.Location = New System.Drawing.Point(437, 120)
        Me.L67.Name = "L67"
        Me.L67.Size = New System.Drawing.Size(0, 12)
        Me.L67.TabIndex = 2
        '
        'L9
        '
        Me.L9.AutoSize = True
        Me.L9.BackColor = System.Drawing.Color.Transparent
        Me.L9.ContextMenuStrip = Me.ContextMenuStrip1
        Me.L9.Location = New System.Drawing.Point(525, 146)
        Me.L9.Name = "L9"
        Me.L9.Size = New System.Drawing.Size(0, 12)
        Me.L9.TabIndex = 3
        '
        'LDate
        '
        Me.LDate.AutoSize = True
        Me.LDate.BackColor = System.Drawing.Color.Transparent
        Me.LDate.ContextMenuStrip = Me.ContextMenuStrip1
        Me.LDate.Location = New System.Drawing.Point(599, 241)
        Me.LDate.Name = "LDate"
        Me.LDate.Size = New System.Drawing.Size(0, 12)
        Me.LDate.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.LPaoMaDeng)
        Me.Panel2.Location = New System.Drawing.Point(345, 200)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(194, 62)
        Me.Panel2.TabIndex = 27
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(78, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(43, 24)
        Me.Panel1.TabIndex = 1
        '
        'LPaoMaDeng
        '
        Me.LPaoMaDeng.AutoSize = True
        Me.LPaoMaDeng.Location = New System.Drawing.Point(10, 10)
        Me.LPaoMaDeng.Name = "LPaoMaDeng"
        Me.LPaoMaDeng.Size = New System.Drawing.Size(0, 12)
        Me.LPaoMaDeng.TabIndex = 0
        Me.LPaoMaDeng.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'PLogo
        '
        Me.PLogo.BackColor = System.Drawing.Color.Transparent
        Me.PLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PLogo.ContextMenuStrip = Me.ContextMenuStrip1
        Me.PLogo.Location = New System.Drawing.Point(55, 29)
        Me.PLogo.Name = "PLogo"
        Me.PLogo.Size = New System.Drawing.Size(52, 55)
        Me.PLogo.TabIndex = 33
        '
        'MRight
        '
        Me.MRight.AutoSize = True
        Me.MRight.BackColor = System.Drawing.Color.LightGray
        Me.MRight.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MRight.ForeColor = System.Drawing.Color.Red
        Me.MRight.Location = New System.Drawing.Point(333, 267)
        Me.MRight.Name = "MRight"
        Me.MRight.Size = New System.Drawing.Size(118, 29)
        Me.MRight.TabIndex = 34
        Me.MRight.Text = "Label10"
        Me.MRight.Visible = False
        '
        'LabelJX
        '
        Me.LabelJX.AutoSize = True
        Me.LabelJX.Location = New System.Drawing.Point(177, 54)
        Me.LabelJX.Name = "LabelJX"
        Me.LabelJX.Size = New System.Drawing.Size(47, 12)
        Me.LabelJX.TabIndex = 39
        Me.LabelJX.Text = "LabelJX"
        Me.LabelJX.Visible = False
        '
        'Form8
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.LabelJX)
        Me.Controls.Add(Me.MRight)
        Me.Controls.Add(Me.PLogo)
        Me.Controls.Add(Me.L45)
        Me.Controls.Add(Me.L50)
        Me.Controls.Add(Me.L67)
        Me.Controls.Add(Me.L9)
        Me.Controls.Add(Me.LDate)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form8"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' The five text labels are AutoSize, have no design-time text and start at 0 by 12 pixels, so
    ''' they cover no area until text is assigned. Each one is transparent and opens
    ''' ContextMenuStrip1 on right-click.
    ''' </summary>
    Friend WithEvents L45 As System.Windows.Forms.Label
    Friend WithEvents L50 As System.Windows.Forms.Label
    Friend WithEvents L67 As System.Windows.Forms.Label
    Friend WithEvents L9 As System.Windows.Forms.Label
    Friend WithEvents LDate As System.Windows.Forms.Label
    ''' <summary>
    ''' Panel2 is transparent, 194 by 62 pixels, placed at (345, 200), and holds Panel1 and
    ''' LPaoMaDeng.
    ''' </summary>
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The designer sets Enabled to True, so Tick starts firing as soon as the form is built,
    ''' before any Load code runs.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Zoom layout scales any background image to fit the 52 by 55 panel while keeping its aspect
    ''' ratio.
    ''' </summary>
    Friend WithEvents PLogo As System.Windows.Forms.Panel
    ''' <summary>
    ''' MRight and LabelJX start hidden.
    ''' </summary>
    Friend WithEvents MRight As System.Windows.Forms.Label
    ''' <summary>
    ''' This one menu is shared by the form, PLogo and the five text labels, so a handler learns
    ''' which item was right-clicked only from the strip's SourceControl.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' ContextMenuStrip1 shows its items in this order: ToolStripMenuItemFont, ToolStripMenuItem,
    ''' ToolStripMenuItemCenter, ToolStripMenuItemHide, ToolStripMenuItemMainAuto. The generically
    ''' named ToolStripMenuItem is therefore the second entry.
    ''' </summary>
    Friend WithEvents ToolStripMenuItemFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemHide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ToolStripMenuItemMainAuto As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' LPaoMaDeng and Panel1 are children of Panel2, so their locations are relative to Panel2 and
    ''' dragging Panel2 carries them along.
    ''' </summary>
    Friend WithEvents LPaoMaDeng As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents LabelJX As System.Windows.Forms.Label

    Private WenOrImg As Boolean
    Private WenOrImgStr As String
    Private ChouJiangQiShu As String
    '设置隐藏号码为真或假
    Private YinCangHaoMaWei As Boolean
    '隐藏号码位置开始第x位
    Private YinCangHaoMaWeiSart As Integer
    '隐藏号码位置结束第x位
    Private YinCangHaoMaWeiEnd As Integer
    Private YinCangHaoMaWeiLie As Integer


    'L45文本变了
    Private zdStr As String
    ''' <summary>
    ''' zdArr and the other Object() fields below start as Nothing, so indexing one before an array
    ''' is assigned throws a NullReferenceException.
    ''' </summary>
    Private zdArr() As Object
    ''' <summary>
    ''' ImgColor holds Color.Empty and ImgFont holds Nothing until they are set.
    ''' </summary>
    Private ImgColor As Color
    Private ImgFont As Font

    '的奖项的最长奖项
    Private MaxLenJiangStr As String
    '奖项文本界面上边左边坐标
    Private JXJianJuTop As Integer
    Private JXJianJuLeft As Integer
    Private JXJuZhong As String '奖项文字停靠
    Private JXImgFangShi As String '图片显示方式
    Private GunDongBool As Boolean

    '已抽到多少奖,如果不等于0要小于项数
    Private YiChouWanJiang As Integer = 0

    Private AnJiangXiangLieXianShiBool As Boolean

    ''' <summary>
    ''' Each suffix matches one of the seven controls placed directly on the form, apart from MRight
    ''' and LabelJX. All of these flags start False.
    ''' </summary>
    Private MovBoll_PLogo As Boolean
    Private MovBoll_L45 As Boolean
    Private MovBoll_L50 As Boolean
    Private MovBoll_L67 As Boolean
    Private MovBoll_L9 As Boolean
    Private MovBoll_LDate As Boolean
    Private MovBoll_Panel2 As Boolean
    ''' <summary>
    ''' CurrX, CurrY, MousX and MousY start at 0 and stay there until code assigns them.
    ''' </summary>
    Private CurrX As Integer
    Private CurrY As Integer
    Private MousX As Integer
    Private MousY As Integer
    Private IdStr As String
    '存储奖项字符传的数组,都是上面那个提到的
    Private JXMaxArr() As Object
    Private JXMaxTitArr() As Object
    Private DuoLieJianJu As Integer = 0 '奖项间距
    ''' <summary>
    ''' The integer 1 is converted to the text "1" here, and likewise for ST169 and ST172.
    ''' </summary>
    Private ST164 As String = 1 '多行
    ''' <summary>
    ''' ST168, ST170 and ST173 default to Color.Empty rather than black, so code can test IsEmpty to
    ''' see whether a colour was ever set.
    ''' </summary>
    Private ST168 As Color
    Private ST169 As String = 1 '图片停靠
    Private ST170 As Color
    Private ST171 As String = "" '背景图片
    Private ST172 As String = 1 '窗口顺序
    Private ST173 As Color
    Private ST174 As Integer = 20 '竖字体间距
    Private ST175 As Integer = 10 '横字体间距
    Private xhBool As Boolean = False '特等奖跳滚
    ''' <summary>
    ''' Both fields are declared on this single line, and each starts as an empty string.
    ''' </summary>
    Private xhQStr As String = "", xhHStr As String = ""   '特等奖跳滚起始名称'特等奖跳转名称记录
    Private xhFormat As Integer = 1        '特等奖跳滚号码滚动效果
    Private xhCZBool As Boolean = False    '特等奖抽中
    Private xhInt As Integer = 0         '特等奖跳滚间隔
    Private AnKJSXBool As Boolean = False  '默认关闭是询问是否保存xml
    Private JGJingZhiBool As Boolean = False '抽奖姓名框，静止
    Private JGZhuGeXianShiBool As Boolean = False '抽奖姓名滚动框，逐个显示的问题
    Private LBool As Boolean = True
    ''' <summary>
    ''' HangIdInt and HangIdInt_c start at 0, while HangIdInt_b and HangIdInt_b_tit start at -1.
    ''' </summary>
    Private HangIdInt As Integer = 0
    Private HangIdInt_c As Integer = 0
    Private HangIdInt_b As Integer = -1
    Private HangIdInt_b_tit As Integer = -1

    Private JXWidthArr() As Object
    Private JXHeightArr() As Object
    Private JXLinShiZongWidth As Integer = 0
    '设置抽完几个奖，面板停止滚动
    Private MaxYiChouWanJiangInt As Integer = 0
    Private MaxYiChouWanJiangArr As Object()
    Private GunDongZTBool As Boolean = False
    ''' <summary>
    ''' The player is created with the form but has no sound location yet, so it can only play after
    ''' one is assigned.
    ''' </summary>
    Private SoundPlayer As New System.Media.SoundPlayer

    ''' <summary>
    ''' The function is Public, so other classes can call it too. Each call with bInvert True
    ''' toggles the window's flash state once, and the handle must be converted from the form's
    ''' IntPtr Handle to Integer.
    ''' </summary>
    Public Declare Function FlashWindow Lib "user32" (ByVal hwnd As Integer, ByVal bInvert As Boolean) As Integer
    ''' <summary>
    ''' A VB Declare passes String as ANSI, which matches the A entry point. The call returns 0 on
    ''' success or an MCI error code. When a reply is wanted, lpstrReturnString must already hold
    ''' uReturnLength characters.
    ''' </summary>
    Private Declare Function mciSendStringA Lib "winmm.dll" (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer
End Class
