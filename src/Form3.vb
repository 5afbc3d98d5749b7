' Declares the window's controls, its state fields and two Win32 imports, and builds the window in
' its constructor. The constructor calls InitializeComponent, which creates the controls held in
' the WithEvents fields below. Dispose releases the designer's components container before the
' base form is torn down. The timers, mouse-down flags, name arrays and counters are form-level
' fields, so every handler of the class shares one copy of them. FlashWindow and mciSendStringA
' give direct access to caption flashing and to the MCI command-string interface. The Imports of
' Form2 let that class's shared members be used without qualification.
Imports valviza.Form2
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Management
Imports System.Drawing.Drawing2D

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs even if disposing the components
        ' container throws.
        Try
            ' When disposing is False the call comes from the finalizer, and managed objects must
            ' not be touched then. The components container is Nothing when no designer component
            ' needed one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a new control to one of
    ''' these fields moves the handlers onto the new instance.
    ''' </summary>
    Friend WithEvents L20 As System.Windows.Forms.Label
    Friend WithEvents L25 As System.Windows.Forms.Label
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    ''' <summary>
    ''' Windows.Forms timers raise Tick on the UI thread, so their handlers can update labels and
    ''' panels directly without Invoke.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LJXName As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LZhuangTai As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LPaoMaDeng As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents LJPName As System.Windows.Forms.Label
    Friend WithEvents LJPImg As System.Windows.Forms.Panel
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, so storing it in an Integer field needs a conversion, and
    ''' any fraction is rounded.
    ''' </summary>
    Friend WithEvents TJ18 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents MRight As System.Windows.Forms.Label
    Friend WithEvents PLogo As System.Windows.Forms.Panel
    Friend WithEvents Timer6 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ToolStripMenuItemCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemHide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAuto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemMainAuto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents T146 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents LabelJX As System.Windows.Forms.Label
    ''' <summary>
    ''' PrintDocument does its drawing in its PrintPage handler. Setting HasMorePages there asks for
    ''' another page.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Timer3 As System.Windows.Forms.Timer

    ''' <summary>
    ''' Passing True for bInvert flips the caption between active and inactive once per call.
    ''' Calling it repeatedly, for example from a timer, makes the window blink.
    ''' </summary>
    Public Declare Function FlashWindow Lib "user32" (ByVal hwnd As Int32, ByVal bInvert As Boolean) As Int32

    ''' <summary>
    ''' A Declare with no charset modifier marshals Strings as ANSI, which matches the A entry
    ''' point. To receive output, lpstrReturnString must already hold at least uReturnLength
    ''' characters. A return value of zero means success, and any other value is an MCI error code.
    ''' </summary>
    Private Declare Function mciSendStringA Lib "winmm.dll" (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer

    ''' <summary>
    ''' The Bitmap, Graphics and Image fields are IDisposable. Whoever replaces one should dispose
    ''' the old instance first.
    ''' </summary>
    Dim bmp As Bitmap
    Dim bmpsize As Single
    Dim gr As Graphics
    Dim pb As Point
    Dim po As PointF
    Dim Pzz As Image
    Dim PzzSave As Bitmap
    Dim WenOrImg As Boolean '值为文字或图片
    Dim WenOrImgStr As String '值为文字或图片字符
    Dim JiangXiangTxt As String '奖项文字文本 【全局】
    ''' <summary>
    ''' An untyped array declared without bounds is an Object array that starts as Nothing. It needs
    ''' ReDim before any element can be written.
    ''' </summary>
    Dim ChouJiangMingDanArrId() '抽奖名单名字对应ID【全局】
    ''' <summary>
    ''' Declaring an upper bound of 0 gives a one-element Object array from the start, so index 0
    ''' exists right away, unlike in ChouJiangMingDanArrId.
    ''' </summary>
    Dim ChouJiangMingDanZhongArr(0) '抽奖名单中奖名字【全局】
    Dim NeiDingMingDanArr() '内定名单【全局】
    ''' <summary>
    ''' A typed String array with no bounds also starts as Nothing. Reading its Length or UBound
    ''' before a ReDim throws.
    ''' </summary>
    Dim NeiDingDangZhongArr() As String '内定名单当中的名字【全局】
    Dim NeiDingDangZhongArrId() As String '内定名单当中的ID【全局】
    Dim NeiDingZhongArr() '内定的中奖人【全局】
    Dim NeiDingZhongArrId() '内定的中奖人对应ID【全局】
    Dim NeiDingZhongAllArr() '内定的中奖省略人数【全局】
    Dim NeiDingMingDanImgArr() '内定名单【全局】
    Dim NeiDingDangZhongImgArr() As String '内定名单当中的名字【全局】
    Dim NeiDingZhongImgArr() '内定的中奖图片地址【全局】
    Dim NeiDingZhongAllImgArr() '内定的中奖图片地址【全局】
    Dim NeiDingZhongAllStr As String '内定已抽人的全部姓名
    Dim NeiDingBuZhongArr() '内定的中奖人【全局】
    Dim NeiDingBuZhongZongArr() '全部内定中的中奖人
    Dim NeiDingYiChouZhongStr As String '已中奖的抽奖用户 仅用于提示
    Dim NeiDingDangQianBuZhongStr As String '已中奖的抽奖用户 仅用于提示
    Dim NeiDingBol As Boolean '如果连续中奖不进行自动停止 小于15个名字
    Dim JiangXiangAdd As Boolean '奖项设置的时候


    Dim ChouJiangMingDanIMGAllArr() '抽奖名单图片地址【全局】
    Dim ChouJiangMingDanZhongIMGArr(0) '抽奖名单中奖图片地址【全局】
    Dim ChouJiangKaiGuan As Boolean '抽奖开 关
    Dim KaiShiTu As String '开关图片地址
    Dim TingZhiTu As String '开关图片地址
    ''' <summary>
    ''' The New clause creates this Label when the form is constructed. It is not placed in any
    ''' Controls collection here.
    ''' </summary>
    Dim JX1 As New Label '抽奖主体 预览时显示用
    Dim BianHua() '变化的数组【全局】
    Dim ZhongArrId() '中的名单ID【全局】
    Dim MeiPingXianShi As Integer '每屏显示人数
    Dim LieShu As Integer '列数
    Dim BianHuaIMG() '变化的图片数据地址[全局]
    Dim ZhongIMGArr() '中的名单[全局]
    Dim DangQianJiangXiang As Integer '当前奖项
    Dim ZongZhongJiangRenShu As Integer '总中奖人数
    Dim DangQianJiangXiangZhongJiangRenShu As Integer '当前奖项 中奖人数
    Dim JXTxtFont As Font '简单奖项文字颜色
    Dim JXTxtColor As Color '简单奖项文字颜色
    Dim JXTxtTop As Integer '简单奖项文字Top
    Dim JXTxtLeft As Integer '简单奖项文字left
    Dim JXTxtJianTop As Integer '简单奖项文字简介top
    Dim JXTxtJianLeft As Integer '简单奖项文字简介Left
    Dim ChouJiangHuoDongZhuangTai As String '抽奖活动状态
    Dim ChouJiangQiShu As String '抽奖活动状态
    Dim DangQianJiangXiangLunShu As Integer '当前奖项轮数
    Dim DangQianJiangXiangZongLunShu As Integer '当前奖项总轮数
    Dim ZhuangTaiLeft As String '状态栏左
    Dim LianXi As String '联系方式
    Dim ChuJiangFangShi As Boolean '中奖方式 false=普通开奖，true平滑中奖
    Dim YiZhongJiangMingDanStr As String '中奖名单
    Dim PaoMaDengFangXiang As Boolean '跑马灯方向
    Dim EA9CZPD75 As Boolean '跑马灯方向
    Dim uint1 As String
    Dim xiangmu1 As String
    Dim kaifa2 As String
    Dim wangcheng1 As String
    Dim chenggong As String
    Dim KCDKeyStr As String 'keytess
    Dim KeyStr As String '授权字符
    ''' <summary>
    ''' In VB.NET the trailing As Integer applies to all three names, so T4i and T4is are Integers
    ''' as well, each starting at 0.
    ''' </summary>
    Dim T4i, T4is, QiDongShu As Integer '启动数运行时数
    Dim MusicKaiQi As String '开启音乐
    Dim MusicGunDong As String '滚动音乐
    Dim MusicZhong As String '中奖音乐
    Dim YinCangHaoMaWei As Boolean '隐藏号码尾
    Dim YinCangHaoMaWeiLie As Integer '隐藏列
    Dim YinCangHaoMaWeiSart As Integer '隐藏开始数
    Dim YinCangHaoMaWeiEnd As Integer '隐藏结束
    Dim PaoMaDengKaiShiZhi As String '跑马灯 内容
    Dim Q8IntLX As Integer '选项中的连续中奖次数
    ''' <summary>
    ''' This is one of the few Booleans here that start as True. Most flags start as False.
    ''' </summary>
    Dim Q8BooleanLX As Boolean = True '选项中的连续中奖是否
    Dim ChaRuBool As Boolean '插入奖品
    Dim zdStr As String
    Dim MaxLenJiang As String
    Dim MaxLenJiangStr As String
    Dim Q93Bool As Boolean
    Dim Q94Bool As Boolean
    ''' <summary>
    ''' The explicit 0 is the same as the Integer default. The declared value documents the starting
    ''' point.
    ''' </summary>
    Dim YiChouWanJiang As Integer = 0
    Dim YiChouWanJiangId As Integer
    Dim GunDongFangShiBool As Boolean '滚动方法
    Dim BaoHuShiJianInt As Integer '停止保护间隔
    ''' <summary>
    ''' This flag starts as True, so the first check of it passes before any handler has changed it.
    ''' </summary>
    Dim BaoHuShiJianBool As Boolean = True '保护
    Dim sTime As Integer = 0

    ''' <summary>
    ''' The MovBoll flags record which element currently has the mouse held down. CurrX and CurrY
    ''' keep the pointer position from that press, so that a later move can be turned into an
    ''' offset.
    ''' </summary>
    Dim MovBoll_PLogo As Boolean = False '鼠标是否按下 图片
    Dim MovBoll_L20 As Boolean = False '鼠标是否按下 下一项
    Dim MovBoll_L25 As Boolean = False '鼠标是否按下 抽奖开始
    Dim MovBoll_PanelButton As Boolean = False '鼠标是否按下 白色处
    Dim MovBoll_LZhuangTai As Boolean = False '鼠标是否按下 底面状态处
    Dim MovBoll_Panel2 As Boolean = False '鼠标是否按下 底面黑色处
    Dim MovBoll_LJXName As Boolean = False '鼠标是否按下 奖项名称处
    Dim MovBoll_LJPName As Boolean = False '鼠标是否按下 奖品名称处
    Dim MovBoll_LJPImg As Boolean = False '鼠标是否按下 奖品图片处
    Dim CurrX As Integer '按下时的鼠标x位置
    Dim CurrY As Integer '按下时的鼠标x位置
    Dim MousX As Integer '显示位置
    Dim MousY As Integer '显示位置
    Dim MovBoll_Jiang As Boolean = False '控件允许移动
    Dim LinShiJXTop As Integer '临时记录奖项文字 top
    Dim LinShiJXLeft As Integer '临时记录奖项文字left
    Dim LinShiJXIMGWidth As Integer '临时记录奖项文字img width
    Dim LinShiJXIMGHeight As Integer '临时记录奖项文字img heigth
    Dim IdStr As String
    ''' <summary>
    ''' This flag starts as True so the start action is allowed once. The comment notes it is used
    ''' to block a repeated press while the start button shows.
    ''' </summary>
    Dim ChouJiangBaoHuBool As Boolean = True '防止开始出现按钮 被重新按下 状态为可以开始按钮
    Dim MingDanShu As Integer '抽奖名单数量
    Dim isFirstPostBack As Boolean = False
    Dim DiYiCiYunXingBool As Boolean = True '第一次运行
    ''' <summary>
    ''' Region is IDisposable. It starts as Nothing, meaning that no region has been saved yet.
    ''' </summary>
    Dim oOriginalRegion As Drawing.Region = Nothing
    Dim bFormDragging As Boolean = False
    ''' <summary>
    ''' This point is stored next to bFormDragging, with the same pairing as the MovBoll flags and
    ''' CurrX and CurrY.
    ''' </summary>
    Private oPointClicked As Drawing.Point
    Dim ZongMingDanInt As Integer = 0 '总名单数
    Dim ZongHeiMingDanInt As Integer = 0 '总黑名单数
    Dim DangQianNeiDingShengYuInt As Integer = 0 '当前奖项内定剩余数量
    Dim ZongNeiDingShengYuInt As Integer = 0 '总内定剩余数
    Dim ZhengChangChouShengYuInt As Integer = 0 '正常抽剩余数
    Dim F2Bool As Boolean = False '是否开始启动F3
    Dim JXMaxLenArr() '最大化数值1，2，3，5
    Dim DuoLieJianJu As Integer = 0 '多列间距变化
    ''' <summary>
    ''' With implicit conversion, the Integer literal (1) is stored as the String "1". So ST164,
    ''' ST169 and ST172 start as "1", while ST171 starts as the empty string.
    ''' </summary>
    Dim ST164 As String = (1)
    Dim ST169 As String = (1)
    Dim ST171 As String = ""
    Dim ST172 As String = (1)
    Dim ST174 As Integer = 20
    Dim ST175 As Integer = 10
    ''' <summary>
    ''' All three names are Color. A Color field defaults to Color.Empty, which is not the same as
    ''' Color.Black.
    ''' </summary>
    Dim ST168, ST170, ST173 As Drawing.Color
    Dim xhBool As Boolean = False
    ''' <summary>
    ''' Each name on this line has its own initializer, so both start as "" and not as Nothing.
    ''' </summary>
    Dim xhQStr As String = "", xhHStr As String = ""
    Dim xhFormat As Integer = 1
    Dim xhCZBool As Boolean = False
    Dim S190Bool As Boolean = False
    Dim PrintInt As Integer = 0
    Dim PrintLieInt As Integer = 1
    Dim PrintFont As Font
    Dim PrintColor As Color
    Dim PrintTable As Boolean = False
    ''' <summary>
    ''' The nine QNTH strings have no initializer and start as Nothing. Calling a method such as
    ''' Length on one of them throws until it is assigned.
    ''' </summary>
    Dim QNTH1, QNTH2, QNTH3, QNTH4, QNTH5, QNTH6, QNTH7, QNTH8, QNTH9 As String
    ''' <summary>
    ''' UInteger covers 0 through 4294967295. Assigning a negative value throws an
    ''' OverflowException.
    ''' </summary>
    Dim Ws3c32 As UInteger
    ''' <summary>
    ''' Ws3c321 starts as Nothing and Ws3cName starts as "". The VB = operator treats the two as
    ''' equal, but members such as Length fail only on the Nothing one.
    ''' </summary>
    Dim Ws3c321 As String, Ws3cName As String = ""
    Dim oldLxhInt As Integer
    ''' <summary>
    ''' Object() is the explicit form of the untyped arrays above. It is Nothing until assigned.
    ''' </summary>
    Dim LinShiYiZhongJiangMingDanArr As Object() '临时已中奖名单数组
    Dim JXLinShiZongWidth As Integer = 0 '整个奖项配置完中返回去的默认奖项w
    Dim xhInt As Integer = 0
    Dim LBool As Boolean = True
    Dim PMDWEInt As Integer = 0 '跑马灯别的内容
    ''' <summary>
    ''' SoundPlayer plays WAV data on a background thread. Each call to Play stops the sound that
    ''' this player was already playing.
    ''' </summary>
    Dim SoundPlayer As New System.Media.SoundPlayer '音乐播放器
    Dim CFOUBool As Boolean = False '是否出现未完善
    Dim ManagerBool As Boolean = False '是主管理员，主操作者
    Dim titStr As String = ""

    ''' <summary>
    ''' Field initializers, such as JX1 and SoundPlayer, run before this body. InitializeComponent
    ''' must finish before any WithEvents control field is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
