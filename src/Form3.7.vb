' Records the results of a drawing round and lets the user drag the result display. EndRound
' clears ChouJiangBaoHuBool and calls InsertShuJu, which writes one shuju row per drawn entry,
' flags the matching mingdan row and appends display lines to YiZhongJiangMingDanStr. InsertShuJu
' then rebuilds the scrolling labels through PaoMaDengTxt when Panel2 is visible. EndRound then
' advances the per-item counters and moves DangQianJiangXiang down by one once its quota is met.
' JX_MouseDown, JX_MouseMove and JX_MouseUp shift the result controls through IsJXTopLeft and save
' the final position with WeiZhiJiangTopLeft.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports System.Threading
Imports System.Management

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InsertShuJu must run before the counters change, because it writes the current
    ''' DangQianJiangXiang and DangQianJiangXiangLunShu values into each row.
    ''' </summary>
    Public Sub EndRound()
        Timer5.Enabled = False
        ' This stays False for the whole method and is set back to True only at the end.
        ' InsertShuJu also clears it and leaves restoring it to this method.
        ChouJiangBaoHuBool = False
        Dim LinShiSt As String '临时变量
        ' An empty item name adds no heading line to the accumulated list.
        If JiangXiangNameArr(DangQianJiangXiang) = "" Then
            LinShiSt = ""
        Else
            LinShiSt = "【" & JiangXiangNameArr(DangQianJiangXiang) & "】" & vbCrLf
        End If

        ' At index UBound-1 the heading replaces the whole string, so the list restarts. At any
        ' other index it is appended to what is already there.
        If DangQianJiangXiang = UBound(JiangXiangNameArr) - 1 Then
            ' Only round 1 adds the heading, so later rounds of the same item list their names
            ' under it.
            If DangQianJiangXiangLunShu = 1 Then
                YiZhongJiangMingDanStr = LinShiSt
            End If
        Else
            If DangQianJiangXiangLunShu = 1 Then
                YiZhongJiangMingDanStr = YiZhongJiangMingDanStr & LinShiSt
            End If
        End If

        InsertShuJu()

        ' For example, 10 already drawn plus MeiPingXianShi of 5 gives 15, which is stored under
        ' key "Q92".
        DangQianJiangXiangZhongJiangRenShu = DangQianJiangXiangZhongJiangRenShu + MeiPingXianShi
        EditQNBase("Q92", DangQianJiangXiangZhongJiangRenShu)
        LZhuangTai.Text = "已抽取【" & JiangXiangNameArr(DangQianJiangXiang) & "】，" & MeiPingXianShi & "名（第" & DangQianJiangXiangLunShu & "轮/共" & DangQianJiangXiangZongLunShu & "轮，已抽取" & DangQianJiangXiangZhongJiangRenShu & "名/共" & JiangXiangZhongJiangRenShuArr(DangQianJiangXiang) & "名）"

        ZhuangTaiLeftSub()
        ' With a target of 15 and 15 drawn, the index moves down by one and both counters reset to
        ' 0. Because the test is <=, overshooting the target also ends the item.
        If JiangXiangZhongJiangRenShuArr(DangQianJiangXiang) <= DangQianJiangXiangZhongJiangRenShu Then
            DangQianJiangXiang = DangQianJiangXiang - 1
            DangQianJiangXiangZhongJiangRenShu = 0
            DangQianJiangXiangLunShu = 0
            ' The old xhInt is kept in oldLxhInt before it is optionally reset to 0.
            If xhBool Then
                oldLxhInt = xhInt
                If xhCZBool Then
                    xhInt = 0
                End If
            End If

        End If

        ' This is saved on every call while xhBool is set, whether or not the item finished.
        If xhBool Then
            EditQNBase("Q181", xhInt)
        End If

        ChouJiangBaoHuBool = True
    End Sub


    ''' <summary>
    ''' A single connection serves every insert and update. If an insert throws, Finally still
    ''' closes it, and PaoMaDengTxt is not reached.
    ''' </summary>
    Public Sub InsertShuJu() '(中奖人)
        ChouJiangBaoHuBool = False
        Dim mydalstr2 As String
        Dim mycmdstr As String
        Dim mytitle1 As String
        Dim xx As Integer
        Dim xx_s
        Dim mydal As OleDbConnection = New OleDbConnection
        mydal.ConnectionString = DB_CnStr()
        mydal.Open()
        Try
        Dim mycmd As OleDbCommand = New OleDbCommand
        Dim mytitle As String
        Dim xx_q1 As String
        Dim xx_q2 As String

        ' mytitle is written into Q6.
        If WenOrImg = True Then '文字抽奖
            mytitle = "文字抽奖"
        Else '图片抽奖
            mytitle = "图片抽奖"
        End If

        ' The loop covers indices 0 to UBound-1. For example, a UBound of 5 writes 5 rows.
        For xx = 0 To UBound(ZhongArr) - 1
            ' Q5 stores the image path with Application.StartupPath removed.
            xx_q1 = Replace(ZhongIMGArr(xx), Application.StartupPath, "")
            xx_q2 = ""
            mytitle1 = ""
            If xhBool Then
                ' Field 0 is taken from the on-screen label JX_{xx}_0. The stored copy xx_q2 is
                ' built before masking, so Q4 keeps the unmasked value while only the display copy
                ' is masked, at column YinCangHaoMaWeiLie+1.
                If WenOrImg = True Then
                    xx_s = Split(ZhongArr(xx), "÷≡√")
                    For ss As Integer = 0 To UBound(zdArr)
                        If ss = 0 Then
                            xx_s(ss) = CType(Panel1.Controls("JX_" & xx & "_" & ss), Label).Text
                        End If
                        xx_q2 = xx_q2 & xx_s(ss) & "÷≡√"
                        If YinCangHaoMaWei = True AndAlso YinCangHaoMaWeiLie + 1 = ss Then
                            xx_s(ss) = LenC(xx_s(ss))
                        End If
                        mytitle1 = mytitle1 & xx_s(ss) & "  "
                    Next
                Else
                    ' In image mode only field 1 is stored and shown.
                    xx_s = Split(ZhongArr(xx), "÷≡√")
                    xx_q2 = xx_q2 & xx_s(1) & "÷≡√"
                    If YinCangHaoMaWei = True Then
                        xx_s(1) = LenC(xx_s(1))
                    End If
                    mytitle1 = mytitle1 & xx_s(1) & "  "
                End If
            Else
                ' Here the mask column is YinCangHaoMaWeiLie with no +1 offset, and Q4 receives
                ' the raw entry unchanged.
                If YinCangHaoMaWei = True Then
                    xx_s = Split(ZhongArr(xx), "÷≡√")
                    For ss As Integer = 0 To UBound(zdArr)
                        If YinCangHaoMaWeiLie = ss Then
                            xx_s(ss) = LenC(xx_s(ss))
                        End If
                        mytitle1 = mytitle1 & xx_s(ss) & "  "
                    Next
                Else
                    ' Without masking, each separator just becomes two spaces.
                    mytitle1 = Replace(ZhongArr(xx), "÷≡√", "  ")
                End If
                xx_q2 = ZhongArr(xx)
            End If


            ' OleDb binds ? placeholders by position, so the AddWithValue calls must stay in
            ' column order, and their names are ignored. q12 is always the literal '0'.
            mycmdstr = "insert into shuju(Q1,Q2,Q3,Q4,Q5,Q6,Q7,Q8,Q9,Q10,Q11,q12) values(?,?,?,?,?,?,?,?,?,?,?,'0')"
            mycmd = New OleDbCommand(mycmdstr, mydal)
            mycmd.Parameters.AddWithValue("@Q1", Convert.ToString(JiangXiangIdArr(DangQianJiangXiang)))
            mycmd.Parameters.AddWithValue("@Q2", Convert.ToString(JiangXiangNameArr(DangQianJiangXiang)))
            ' Q3 receives the time as a formatted string, not a date value.
            mycmd.Parameters.AddWithValue("@Q3", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            mycmd.Parameters.AddWithValue("@Q4", Convert.ToString(xx_q2))
            mycmd.Parameters.AddWithValue("@Q5", Convert.ToString(xx_q1))
            mycmd.Parameters.AddWithValue("@Q6", mytitle)
            mycmd.Parameters.AddWithValue("@Q7", DangQianJiangXiangLunShu.ToString())
            mycmd.Parameters.AddWithValue("@Q8", DangQianJiangXiangZongLunShu.ToString())
            mycmd.Parameters.AddWithValue("@Q9", Convert.ToString(ZhongArrId(xx)))
            mycmd.Parameters.AddWithValue("@Q10", Convert.ToString(JiangXiangJPNameArr(DangQianJiangXiang)))
            mycmd.Parameters.AddWithValue("@Q11", Convert.ToString(ChouJiangQiShu))
            mycmd.ExecuteNonQuery()

            ' The q5=0 condition makes a second update of an already flagged row affect nothing,
            ' without raising an error.
            mydalstr2 = "update mingdan set q5=1 where q0=?  and q5=0"
            mycmd = New OleDbCommand(mydalstr2, mydal)
            mycmd.Parameters.AddWithValue("@q0", ZhongArrId(xx))
            mycmd.ExecuteNonQuery()

            ' Every line ends in vbCrLf, which PaoMaDengTxt relies on when it trims the last
            ' separator.
            YiZhongJiangMingDanStr = YiZhongJiangMingDanStr & mytitle1 & Space(4) & vbCrLf
        Next

        Finally
        mydal.Close()
        mydal = Nothing
        End Try

        ' The scrolling labels are rebuilt only when Panel2 is visible.
        If Panel2.Visible = True Then
            PaoMaDengTxt()
        End If
    End Sub


    ''' <summary>
    ''' Each call adds one new label for every line of the whole accumulated string. Any exception
    ''' is swallowed, so a failure leaves Panel2 as it was.
    ''' </summary>
    Public Sub PaoMaDengTxt()
        Try
            If Not YiZhongJiangMingDanStr = "" Then
                Dim LinShiYiZhongJiangMingDanStr As String = "" '临时已取
                ' Trimming the trailing vbCrLf prevents an empty last element after Split.
                LinShiYiZhongJiangMingDanStr = Microsoft.VisualBasic.Left(YiZhongJiangMingDanStr, Len(YiZhongJiangMingDanStr) - Len(vbCrLf))
                LinShiYiZhongJiangMingDanArr = Split(LinShiYiZhongJiangMingDanStr, vbCrLf)

                For x As Integer = 0 To UBound(LinShiYiZhongJiangMingDanArr)
                    Dim label As New Label
                    label.Name = "PMD_" & x
                    label.ForeColor = LPaoMaDeng.ForeColor
                    label.Font = LPaoMaDeng.Font
                    label.Text = LinShiYiZhongJiangMingDanArr(x)
                    label.AutoSize = True
                    label.ContextMenuStrip = Me.ContextMenuStrip1

                    ' True places each label at the right edge of the top row. False places it at
                    ' the bottom left.
                    If PaoMaDengFangXiang = True Then
                        label.Location = New Point(Panel2.Width, 0)
                    Else '上
                        label.Location = New Point(0, Panel2.Height)
                    End If
                    AddHandler label.MouseHover, AddressOf PMD_MouseHover
                    AddHandler label.MouseLeave, AddressOf PMD_MouseLeave
                    Me.Panel2.Controls.Add(label)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hovering over a label pauses Timer2, and leaving it resumes.
    ''' </summary>
    Private Sub PMD_MouseHover(ByVal sender As Object, ByVal e As EventArgs)
        Timer2.Enabled = False
    End Sub
    Private Sub PMD_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        Timer2.Enabled = True
    End Sub

    ''' <summary>
    ''' The press point is relative to the control. The position is seeded from JXTxtTop and
    ''' JXTxtLeft, so a click without movement saves the unchanged position.
    ''' </summary>
    Private Sub JX_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) '鼠标按下
        MousX = e.X
        MousY = e.Y
        LinShiJXTop = JXTxtTop
        LinShiJXLeft = JXTxtLeft

        MovBoll_Jiang = True


    End Sub

    Private Sub JX_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) '鼠标移动
        If MovBoll_Jiang Then
            ' IsJXTopLeft subtracts these offsets. For example, pressing at X=10 and moving to
            ' X=15 gives CurrX=-5, so each control's Left grows by 5.
            CurrX = MousX - e.X
            CurrY = MousY - e.Y
            IsJXTopLeft(Me.Panel1.Controls)

        End If
    End Sub
    ''' <summary>
    ''' The position is saved to columns q16 and q17 of the jiangxiang row whose q0 is
    ''' YiChouWanJiang. It is also mirrored into the arrays at index YiChouWanJiangId.
    ''' </summary>
    Private Sub JX_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) '鼠标松开
        MovBoll_Jiang = False
        WeiZhiJiangTopLeft("q16", "q17", LinShiJXTop.ToString, LinShiJXLeft.ToString)
        JiangXiangTxtTopArr(YiChouWanJiangId) = LinShiJXTop.ToString
        JXTxtTop = LinShiJXTop.ToString
        JiangXiangTxtLeftArr(YiChouWanJiangId) = LinShiJXLeft.ToString
        JXTxtLeft = LinShiJXLeft.ToString

    End Sub


    ''' <summary>
    ''' Control names split on "_" into prefix, index and column. Only indices below MeiPingXianShi
    ''' move. Text-mode JX labels need all three parts, because the non-short-circuit And reads
    ''' ctl5(2). The control at index 0 (label JX_0_0 in text mode, picture JXIMG_0 in image mode)
    ''' supplies the saved position.
    ''' </summary>
    Public Sub IsJXTopLeft(ByVal objs As System.Windows.Forms.Control.ControlCollection) '奖项位置
        For Each obj As System.Windows.Forms.Control In objs
            If TypeOf obj Is System.Windows.Forms.Label Then
                Dim ctl5() As String = Split(obj.Name, "_")
                If ctl5(0) = "JX" AndAlso ctl5(1) < MeiPingXianShi Then
                    obj.Location = New System.Drawing.Point(obj.Left - CurrX, obj.Top - CurrY)
                    If WenOrImg = True AndAlso CInt(ctl5(1)) = 0 And CInt(ctl5(2)) = 0 Then
                        LinShiJXTop = obj.Top
                        LinShiJXLeft = obj.Left
                    End If
                End If
                ' JXTit labels follow the drag only in text mode and only while ST172 is 0.
                If WenOrImg = True AndAlso ST172 = 0 AndAlso ctl5(0) = "JXTit" AndAlso ctl5(1) < MeiPingXianShi Then
                    obj.Location = New System.Drawing.Point(obj.Left - CurrX, obj.Top - CurrY)
                End If
            End If
            If WenOrImg = False AndAlso TypeOf obj Is System.Windows.Forms.PictureBox Then
                Dim pic As System.Windows.Forms.PictureBox = CType(obj, PictureBox)
                Dim ctl5() As String = Split(obj.Name, "_")
                If ctl5(0) = "JXIMG" AndAlso ctl5(1) < MeiPingXianShi Then
                    pic.Location = New System.Drawing.Point(pic.Left - CurrX, pic.Top - CurrY)
                    If CInt(ctl5(1)) = 0 Then
                        LinShiJXTop = pic.Top
                        LinShiJXLeft = pic.Left
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The column names are joined into the SQL text inside brackets, so callers must pass real
    ''' column names. Only the values are parameters.
    ''' </summary>
    Public Sub WeiZhiJiangTopLeft(TopIntId As String, LeftIntId As String, TopIntVal As String, LeftIntVal As String)

        Dim mycmd As OleDbCommand
        Dim mydal As OleDbConnection = New OleDbConnection
        mydal.ConnectionString = DB_CnStr()
        mydal.Open()
        Try
        mycmd = New OleDbCommand
        Dim mycmdstr As String = "update jiangxiang set [" & TopIntId & "]=?,[" & LeftIntId & "]=? where [q0]=?"
        mycmd = New OleDbCommand(mycmdstr, mydal)
        mycmd.Parameters.AddWithValue("@TopIntVal", TopIntVal)
        mycmd.Parameters.AddWithValue("@LeftIntVal", LeftIntVal)
        mycmd.Parameters.AddWithValue("@q0", YiChouWanJiang)
        mycmd.ExecuteNonQuery()

        Finally
        mydal.Close()
        mydal = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' With no WHERE clause, every jiangxiang row gets the same two values.
    ''' </summary>
    Public Sub WeiZhiJiangTopLeftAll(TopIntId As String, LeftIntId As String, TopIntVal As String, LeftIntVal As String)

        Dim mycmd As OleDbCommand
        Dim mydal As OleDbConnection = New OleDbConnection
        mydal.ConnectionString = DB_CnStr()
        mydal.Open()
        Try
        mycmd = New OleDbCommand
        Dim mycmdstr As String = "update jiangxiang set [" & TopIntId & "]=?,[" & LeftIntId & "]=?"
        mycmd = New OleDbCommand(mycmdstr, mydal)
        mycmd.Parameters.AddWithValue("@TopIntVal", TopIntVal)
        mycmd.Parameters.AddWithValue("@LeftIntVal", LeftIntVal)
        mycmd.ExecuteNonQuery()

        Finally
        mydal.Close()
        mydal = Nothing
        End Try
    End Sub

End Class
