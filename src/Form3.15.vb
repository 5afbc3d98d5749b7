' Lays out a prize-draw display form, runs its make-up draw (补抽) panel, its font-edit menu and the
' launch of the draw window, and prints the winner list. AutoPaiBan gives each label and panel a
' default position, hands it to WeiZhiTopLeft or WeiZhiJiangTopLeft with a pair of column names,
' and copies prize element positions into arrays indexed by YiChouWanJiangId. For a make-up draw,
' picking a period resets the counter and calls SubQiJiang, and each ticked JXq box adds one to
' NumericUpDown1. Button6 then sets q12='1' for ticked people through QiJiangZhi, rebuilds the
' marquee and may call FuZhiShuJi. PrintPage lays ZhongArr entries out in a grid of PrintLieInt
' columns. Timer3 fires once and runs BJDXC and CFOU, which set ManagerBool and CFOUBool.
Imports Microsoft.Office.Interop
Imports System.Management
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage reads each entry as text with fields separated by "÷≡√", and it iterates only up
    ''' to UBound - 1, so the last slot is never printed.
    ''' </summary>
    Dim ZhongArr() As Object                                        '中奖人员信息
#Region "启动时的排版"
    '---------------------------------------------------------------------------------------------------自动排版
    Public Sub AutoPaiBan()
        L20.Top = 30                                                '自动排版 抽奖标题
        L20.Left = (Width - L20.Width) / 2
        WeiZhiTopLeft("q23", "q24", L20.Top, "")

        L25.Top = 86                                                '自动排版 抽奖界面标题
        L25.Left = (Width - L25.Width) / 2
        WeiZhiTopLeft("q28", "q29", L25.Top, "")

        ' Bottom elements are anchored to the form height: the button panel sits 100 px above the
        ' bottom edge and the status label 50 px above it.
        PanelButton.Top = Height - PanelButton.Height - 100         '自动排版 底部快捷按钮
        PanelButton.Left = (Width - PanelButton.Width) / 2
        WeiZhiTopLeft("q61", "q62", PanelButton.Top, "")

        LZhuangTai.Top = Height - LZhuangTai.Height - 50            '自动排版 底部快捷按钮 抽奖状态栏
        LZhuangTai.Left = (Width - LZhuangTai.Width) / 2
        WeiZhiTopLeft("q86", "q87", LZhuangTai.Top, "")

        ' When PaoMaDengFangXiang is True the marquee panel sits flush with the bottom edge;
        ' otherwise it sits at the top. In both cases it spans from Left 0.
        If PaoMaDengFangXiang = True Then                           '自动排版 跑马灯
            Panel2.Top = Height - Panel2.Height
        Else : Panel2.Top = 0
        End If
        Panel2.Left = 0
        WeiZhiTopLeft("q80", "q81", Panel2.Top, "")

        PLogo.Top = 100                                              '自动排版 logo
        PLogo.Left = 100
        WeiZhiTopLeft("q125", "q126", PLogo.Top, PLogo.Left)

        LJXName.Top = 175                                           '自动排版 奖项标题
        LJXName.Left = (Width - LJXName.Width) / 2
        ' Top and Left are read back only after WeiZhiJiangTopLeft runs, so the arrays store, as
        ' strings, the final positions for the current prize index.
        WeiZhiJiangTopLeft("q14", "q15", LJXName.Top, "")
        JiangXiangNameTopArr(YiChouWanJiangId) = LJXName.Top.ToString
        JiangXiangNameLeftArr(YiChouWanJiangId) = LJXName.Left.ToString

        LJPName.Top = 300                                           '自动排版 奖品名称
        ' Right-aligned items sit 20 px from the right edge, and "r" is passed for these instead
        ' of an empty string.
        LJPName.Left = Width - LJPName.Width - 20
        WeiZhiJiangTopLeft("q27", "q28", LJPName.Top, "r")          '自动排版 奖品名称
        JiangXiangJPNameTopArr(YiChouWanJiangId) = LJPName.Top.ToString
        JiangXiangJPNameLeftArr(YiChouWanJiangId) = LJPName.Left.ToString

        LJPImg.Top = 350                                            '自动排版 奖品图片
        LJPImg.Left = Width - LJPImg.Width - 20
        WeiZhiJiangTopLeft("q40", "q41", LJPImg.Top, "r")           '自动排版 奖品图片
        JiangXiangJPImgTopArr(YiChouWanJiangId) = LJPImg.Top.ToString
        JiangXiangJPImgLeftArr(YiChouWanJiangId) = LJPImg.Left.ToString
    End Sub

    ''' <summary>
    ''' Both close actions hide Panel6 and return focus to the form.
    ''' </summary>
    Private Sub Panel14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel14.Click
        Panel6.Visible = False
        Focus()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Panel6.Visible = False
        Focus()
    End Sub

    ''' <summary>
    ''' Builds a string from shared values, MD5-hashes it through funcMD5, strips hyphens and takes
    ''' 17 characters from position 7. It appends QNTH2, QNTH3 and QNTH1, then passes the result to
    ''' ApplicationEvent.CFOUs. If the returned Object is neither True nor False, CFOUBool keeps its
    ''' previous value.
    ''' </summary>
    Public Sub CFOU()
        Dim FDFBZ As String = uint1 & Ws3c32 & "10" & Ws3c321 & Ws3cName & QNTH1 & QNTH2 & QNTH3
        Dim YanZheng As Object = ApplicationEvent.CFOUs(QNTH4, Mid(Replace(funcMD5(FDFBZ), "-", ""), 7, 17) & QNTH2 & QNTH3 & QNTH1, QNTH6)
        If YanZheng = True Then
            CFOUBool = True
        ElseIf YanZheng = False Then
            CFOUBool = False
        End If
    End Sub

    ''' <summary>
    ''' CFOU1 to CFOU3 read a hardware identifier through GetMathingID, given a WMI class name and a
    ''' property name; none of them are called in this form.
    ''' </summary>
    Public Shared Function CFOU1() As String
        Return GetMathingID("Win32_Processor", "ProcessorId")
    End Function

    Public Shared Function CFOU2() As String
        Return GetMathingID("Win32_BaseBoard", "SerialNumber")
    End Function

    Public Shared Function CFOU3() As String
        Return GetMathingID("Win32_DiskDrive", "SerialNumber")
    End Function
#End Region
#Region "编辑补抽奖区域"
    ''' <summary>
    ''' Changing the period resets the ticked count to 0 and clears T146, so earlier ticks no longer
    ''' count toward the new period.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        NumericUpDown1.Value = 0
        TextBox2.Text = "补抽 " & ComboBox2.Text
        T146.Checked = False
        SubQiJiang(ComboBox2.SelectedValue.ToString)                        '替换期将其他的期数设为0
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only for checkboxes attached with AddHandler. Ticking adds
    ''' one. Unticking subtracts one only while the count is above zero, so the count cannot go
    ''' negative.
    ''' </summary>
    Private Sub JXq_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.Checked = True Then
            NumericUpDown1.Value = NumericUpDown1.Value + 1
        ElseIf Convert.ToInt32(NumericUpDown1.Value) > 0 Then
            NumericUpDown1.Value = NumericUpDown1.Value - 1
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click    '补抽
        ' Runs before the period test, so ticked people get q12='1' and the marquee is rebuilt
        ' even when the period is 0 and nothing is copied.
        IsBJXCheckBox(Panel15.Controls)                                     '开抽前要判断在过期的状态下 所有人数不能低于50
        If ComboBox2.SelectedValue = 0 Then                                 '期数为0时不补抽
        ElseIf T146.Checked = True AndAlso Convert.ToInt32(NumericUpDown1.Value) > 0 Then   '首先要检验设定的期数不为0 是否有勾选相同期数人员
            FuZhiShuJi(TextBox2.Text, Convert.ToInt32(NumericUpDown1.Value), ComboBox2.SelectedValue)    '复制人员 并将设定的期数设为1
        End If
        Panel6.Visible = False
        Focus()
    End Sub

    ''' <summary>
    ''' Scans only the direct children of the given collection. A box named "JXq_&lt;id&gt;" counts,
    ''' and &lt;id&gt; is passed on as the q0 key of the row.
    ''' </summary>
    Public Sub IsBJXCheckBox(ByVal objs As Control.ControlCollection)
        Dim obj As Control
        For Each obj In objs
            If TypeOf obj Is CheckBox Then                              '获得所有的 checkbox
                Dim chk As CheckBox = CType(obj, CheckBox)
                Dim strs As Object() = Split(obj.Name, "_")
                If strs(0) = "JXq" Then                                 '判断是否为调整期数用的CHECK按钮
                    If chk.Checked = True Then                          '只要勾选的CHECK按钮
                        QiJiangZhi(strs(1))                             '将勾选的人员的状态改为1
                    End If
                End If
            End If
        Next
        ' The marquee is rebuilt after the database updates so it shows the new q12 states;
        ' PaoMaDengTxt runs only while the marquee is visible.
        Panel2.Controls.Clear()                                         '重新生成跑马灯信息
        JiangXiang()
        If Panel2.Visible = True Then
            PaoMaDengTxt()
        End If
    End Sub

    ''' <summary>
    ''' CInt(Sid) throws for non-numeric input before the SQL is built, so only an integer ever
    ''' reaches the WHERE clause.
    ''' </summary>
    Public Sub QiJiangZhi(ByVal Sid As String)
        Dim MyConn As New OleDb.OleDbConnection
        MyConn.ConnectionString = DB_CnStr
        ' Open is outside the Try, so a failed open propagates with nothing to close; after it
        ' succeeds, Finally closes the connection even if the update fails.
        MyConn.Open()
        Try
        Dim myCom As New OleDb.OleDbCommand
        Dim Sql As String = "update shuju set [q12]='1' where [q0]=" & CInt(Sid) & ""
        myCom = New OleDb.OleDbCommand(Sql, MyConn)
        myCom.ExecuteNonQuery()
        Finally
        MyConn.Close()
        End Try
        MyConn = Nothing
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        TextBox1.Text = "补抽 " & ComboBox1.Text
    End Sub

    ''' <summary>
    ''' Same derivation as CFOU, but passes the result to ApplicationEvent.BJDXCr and stores the
    ''' answer in ManagerBool, which likewise keeps its value on a non-Boolean result.
    ''' </summary>
    Public Sub BJDXC()
        Dim FDFBZ As String = uint1 & Ws3c32 & "10" & Ws3c321 & Ws3cName & QNTH1 & QNTH2 & QNTH3
        Dim YanZheng As Object = ApplicationEvent.BJDXCr(QNTH4, Mid(Replace(funcMD5(FDFBZ), "-", ""), 7, 17) & QNTH2 & QNTH3 & QNTH1, QNTH6)
        If YanZheng = True Then
            ManagerBool = True
        ElseIf YanZheng = False Then
            ManagerBool = False
        End If
    End Sub

    Public Shared Function BJDXC_a() As String
        Return GetMathingID("Win32_Processor", "ProcessorId")
    End Function

    Public Shared Function BJDXC_b() As String
        Return GetMathingID("Win32_BaseBoard", "SerialNumber")
    End Function

    Public Shared Function BJDXC_c() As String
        Return GetMathingID("Win32_DiskDrive", "SerialNumber")
    End Function
#End Region
    ''' <summary>
    ''' IdStr is compared whole for plain control names, and by its prefix before the first "_" for
    ''' generated ones. All the tested values differ, so at most one branch runs. L25 and LJPName
    ''' both pass "q26" but to different editors.
    ''' </summary>
    Private Sub ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem.Click
        Dim ErrQq As Object() = Split(IdStr, "_")
        If IdStr = "L20" Then                                               '编辑字体
            EditFont1("q21")
        End If
        If IdStr = "L25" Then
            EditFont1("q26")
        End If
        If IdStr = "LZhuangTai" Then
            EditFont1("q83")
        End If

        If IdStr = "LJXName" Then
            EditJXFont1("q13")                                              '编辑奖项字体
        End If
        If IdStr = "LJPName" Then
            EditJXFont1("q26")                                              '编辑奖品字体
        End If
        If ErrQq(0) = "JXTit" Then                                          '编辑奖项标题
            EditJXTitColor("q173")
            JXAddFontAuto()
        End If
        If ErrQq(0) = "JX" Then
            IsJXTopLeftFont1(Panel1.Controls)                               '编辑奖项
            JXAddFontAuto()
        End If
        If ErrQq(0) = "PMD" Then                                            '编辑跑马灯
            EditFont1("q77")
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Period, text/image mode and a zeroed winner count are copied into Form1 labels before
        ' Form8 opens.
        Form1.LChouJiangQiShu.Text = ChouJiangQiShu                         '将期数赋值到主窗体中（因为抽奖窗体可能关闭主窗体未关闭）
        Form1.LWenOrImgStr.Text = WenOrImgStr
        Form1.LYiChouWanJiang.Text = CInt(0)                                '已中奖人数清零

        ' Any exception from showing Form8 is ignored, and Panel16 is hidden either way.
        Try
            Form8.Show()                                                    '开始抽奖
        Catch ex As Exception

        End Try
        Panel16.Visible = False
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Panel16.Visible = False
    End Sub

    Private Sub Panel18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel18.Click
        Panel16.Visible = False
    End Sub
    ''' <summary>
    ''' PjTop and PjLeft serve as x offsets and PjTopWenZi and PjLeftWenZi as y offsets. The page is
    ''' drawn once, with no further pages requested.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            Dim PjRow As Integer = 0                                                '行
            Dim PjLie As Integer = 0                                                '列
            Dim PjTop As Integer = 30                                               '上
            Dim PjTopWenZi As Integer = 30                                          '上
            Dim PjLeft As Integer = 20                                              '左
            Dim PjLeftWenZi As Integer = 20                                         '左
            Dim sf As New StringFormat
            sf.LineAlignment = StringAlignment.Center
            ' Not clipped to the cell: Mono's print Graphics converts the clip in other units than
            ' the text, and a clipped winner would print as nothing.
            sf.FormatFlags = StringFormatFlags.NoClip
            LabelJX.Font = PrintFont
            LabelJX.Text = titStr

            ' Cell size comes from LabelJX measured with PrintFont and titStr, plus 20 px each
            ' way; a 180x25 label gives 200x45 cells. The title prints at y=30, the status at
            ' y=75, and the grid starts at y=120.
            Dim KuanD As Integer = LabelJX.Width + PjLeft                           '计算奖项的宽度
            Dim GaoD As Integer = LabelJX.Height + PjLeftWenZi                      '计算奖项的高度
            Dim zdlp8 As New Pen(PrintColor, 1)
            zdlp8.DashStyle = Drawing2D.DashStyle.Dash
            e.Graphics.DrawString(L20.Text & vbCrLf, PrintFont, New Pen(PrintColor, 1).Brush, PjTop, PjTopWenZi)  '标题
            e.Graphics.DrawString(LZhuangTai.Text & vbCrLf, PrintFont, New Pen(PrintColor, 1).Brush, PjTop, PjTopWenZi + GaoD)  '进度

            Dim PjTopYd As Integer = PjTopWenZi + GaoD * 2                          '开始位置向下移一行
            ' The header row repeats the column titles once per printed column. Each title is
            ' padded with spaces up to the LenCLong length of its column's longest value, with any
            ' negative difference clamped to zero.
            If WenOrImg = True AndAlso ST172 = 0 Then                               '第一行是否有“序号” “姓名” “工号” “部门” “类型” “状态”
                Dim strD As String
                For s As Integer = 0 To PrintLieInt - 1
                    strD = ""
                    For q As Integer = 0 To UBound(zdArr)                           '使每列工整好看
                        Dim JXt As Integer = LenCLong(JXMaxArr(q)) - LenCLong(JXMaxTitArr(q))   '获得差值
                        If JXt < 0 Then JXt = 0
                        strD = strD & JXMaxTitArr(q) & Space(JXt) & "  "
                    Next
                    sf.Alignment = StringAlignment.Center
                    e.Graphics.DrawString(strD, PrintFont, New Pen(PrintColor, 1).Brush, New Rectangle(PjTop + PjLie * KuanD, PjTopYd + PjRow * GaoD, KuanD, GaoD), sf)
                    PjLie = PjLie + 1
                Next
                PjLie = 0
                PjRow = PjRow + 1
            End If
            ' Cells fill left to right. At the last column PjLie is set to -1 and the row
            ' advances, so the following +1 restarts at column 0; with 3 columns, entry 3 lands in
            ' column 0 of the next row.
            For q As Integer = 0 To UBound(ZhongArr) - 1
                Dim strW As String = ""                                             '数据的所有字段
                If xhBool = True Then                                               '是否有“序号”
                    ' The serial-number field is replaced with the text of Panel1's "JX_<entry>_0"
                    ' label. If that label is absent, reading Text throws and the outer Catch
                    ' shows the message, leaving the page partly drawn.
                    Dim ziduan As Object() = Split(ZhongArr(q), "÷≡√")
                    If WenOrImg = True Then                                         '第一行是否有“序号” “姓名” “工号” “部门” “类型” “状态”
                        For a As Integer = 0 To UBound(zdArr)
                            If a = 0 Then
                                ziduan(a) = CType(Me.Panel1.Controls("JX_" & q & "_" & a), Label).Text
                            End If
                            strW = strW & ziduan(a) & "  "
                        Next
                    Else
                        strW = strW & ziduan(1) & "  "
                    End If
                Else
                    ' Without serial numbers, the whole entry prints with each separator turned
                    ' into two spaces and the ends trimmed.
                    strW = Trim(Replace(CStr(ZhongArr(q)), "÷≡√", "  "))
                End If
                sf.Alignment = StringAlignment.Center
                Using PrintBrush As New SolidBrush(PrintColor)
                    e.Graphics.DrawString(strW, PrintFont, PrintBrush, New Rectangle(PjTop + PjLie * KuanD, PjTopYd + PjRow * GaoD, KuanD, GaoD), sf)
                End Using
                If PjLie = PrintLieInt - 1 Then
                    PjLie = -1
                    PjRow = PjRow + 1
                End If
                PjLie = PjLie + 1
            Next
            '============打印表格
            If PrintTable = True Then
                Dim bgHang As Integer                                               '背景所需行数
                ' This computes the ceiling of UBound / PrintLieInt, matching the UBound entries
                ' printed. With UBound 7 and 3 columns, 7/3 is not 2, so 3 rows are drawn.
                If UBound(ZhongArr) / PrintLieInt = UBound(ZhongArr) \ PrintLieInt Then
                    bgHang = UBound(ZhongArr) \ PrintLieInt
                Else
                    bgHang = UBound(ZhongArr) \ PrintLieInt + 1
                End If
                If WenOrImg = True AndAlso ST172 = 0 Then bgHang = bgHang + 1           '如果有标题行

                Dim bgLie As Integer = PrintLieInt                                      '背景所需列数
                ' PjTopYd still holds the grid start, so the lines begin at the header row. Each
                ' cell draws its top and left edges, and each row then closes with the right edge
                ' of its last cell and a bottom line across the full row.
                For i As Integer = 0 To bgHang - 1
                    Dim KZ0 As Integer = PjTop
                    For j As Integer = 0 To bgLie - 1
                        e.Graphics.DrawLine(zdlp8, New Point(KZ0, PjTopYd), New Point(KZ0 + KuanD, PjTopYd))
                        e.Graphics.DrawLine(zdlp8, New Point(KZ0, PjTopYd), New Point(KZ0, PjTopYd + GaoD))
                        KZ0 = KZ0 + KuanD
                    Next
                    e.Graphics.DrawLine(zdlp8, New Point(KZ0, PjTopYd), New Point(KZ0, PjTopYd + GaoD))
                    e.Graphics.DrawLine(zdlp8, New Point(PjTop, PjTopYd + GaoD), New Point(KZ0, PjTopYd + GaoD))
                    PjTopYd = PjTopYd + GaoD
                Next
            End If
            '============打印表格
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Mirrors the checkbox state into the shared flag EA9CZPD75.
        If CheckBox1.Checked Then EA9CZPD75 = True Else EA9CZPD75 = False
    End Sub
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' Disables itself first, so each time the timer is enabled the two checks run only once.
        Timer3.Enabled = False
        BJDXC()
        CFOU()                                                                      '验证授权信息
    End Sub
End Class
