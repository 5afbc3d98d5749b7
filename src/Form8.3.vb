' Rebuilds Panel2 as a list of prize tiers for the current draw, read from the shuju table.
' JiangXiang clears the panel, groups matching rows by Q1, Q2 and Q10, and adds a hidden heading
' label and a visible tier label for each group. It then passes each group's Q1 value and row
' count to MingDanTxt or MingDanIMG. Form-level fields such as YiChouWanJiang and HangIdInt hold
' state between calls.
Partial Public Class Form8
    Inherits System.Windows.Forms.Form

    Public Sub JiangXiang()
        Dim AllCountInt As Integer = 0 '获取抽奖的个数
        ' Disposing a control removes it from the collection, so walking backwards keeps the
        ' remaining indices valid.
        For i As Integer = Panel2.Controls.Count - 1 To 0 Step -1
            Panel2.Controls(i).Dispose()
        Next
        Panel2.Controls.Clear()
        ' The counter restarts so tier labels are named JX_0*0, JX_1*0 and so on for each rebuild.
        HangIdInt = 0 '创建标签名称的累加值
        HangIdInt_c = 0 '创建C行中获奖的递增数
        HangIdInt_b = -1
        HangIdInt_b_tit = -1
        Dim odc_命令组 As New OleDb.OleDbConnection
        Dim oda_数据适配器 As New OleDb.OleDbDataAdapter
        Dim ds_数据集 As New DataSet
        odc_命令组.ConnectionString = DB_CnStr()
        odc_命令组.Open()
        Dim 自定义奖项SqlTxt As String
        Dim 自定义奖项值 As String = ""
        ' A nonzero YiChouWanJiang limits the list to one tier; for example, 2 filters on
        ' MaxYiChouWanJiangArr(1).
        If YiChouWanJiang = 0 Then
            自定义奖项SqlTxt = ""
        Else
            自定义奖项值 = MaxYiChouWanJiangArr(YiChouWanJiang - 1) & ""
            自定义奖项SqlTxt = " and Q1=? "
        End If
        Dim odc_命令 As OleDb.OleDbCommand
        Dim odr_只读 As OleDb.OleDbDataReader
        Dim labt As Label, labi As Label, ShiFouYouJiangPinString As String
        If AnKJSXBool = False Then
            odc_命令 = New OleDb.OleDbCommand("select Q1,Q2,Q10,count(*),max(Q3),max(Q0) from shuju where Q11=? and Q12<>'1' " & 自定义奖项SqlTxt & "group by Q1,Q2,Q10 order by max(Q3) desc,max(Q0) desc", odc_命令组)
        Else
            odc_命令 = New OleDb.OleDbCommand("select Q1,Q2,Q10,count(*),max(Q3),max(Q0) from shuju where Q11=? and Q12<>'1' " & 自定义奖项SqlTxt & "group by Q1,Q2,Q10 order by max(Q3) asc,max(Q0) asc", odc_命令组)
        End If
        ' OleDb binds ? markers by position, so Q11 must be added before the optional Q1 value.
        odc_命令.Parameters.AddWithValue("@Q11", If(ChouJiangQiShu, ""))
        If YiChouWanJiang <> 0 Then
            odc_命令.Parameters.AddWithValue("@Q1", 自定义奖项值)
        End If

        odr_只读 = odc_命令.ExecuteReader()
        Do While odr_只读.Read()
            AllCountInt = AllCountInt + 1
            labt = New Label
            labt.Name = "JXa*-0"
            labt.ForeColor = ImgColor
            labt.Font = ImgFont
            labt.Text = odr_只读(1) & "（" & odr_只读(3) & "名）" & vbNewLine & "（奖品：" & odr_只读(2) & "）" & vbNewLine
            labt.AutoSize = True
            labt.Visible = False
            Panel2.Controls.Add(labt)
            labi = New Label
            labi.Name = "JX_" & HangIdInt & "*0"
            HangIdInt = HangIdInt + 1
            labi.ForeColor = ImgColor
            labi.Font = ImgFont
            ' The prize line is left out when Q10 is null or empty; the hidden heading label above
            ' does no such check.
            If IsDBNull(odr_只读(2)) = True Then
                ShiFouYouJiangPinString = ""
            Else
                If odr_只读(2) = "" Then
                    ShiFouYouJiangPinString = ""
                Else
                    ShiFouYouJiangPinString = "（奖品：" & odr_只读(2) & "）" & vbNewLine
                End If
            End If
            labi.Text = vbNewLine & vbNewLine & odr_只读(1) & "（" & odr_只读(3) & "名）" & vbNewLine & ShiFouYouJiangPinString & vbNewLine
            labi.AutoSize = True
            labi.ContextMenuStrip = ContextMenuStrip1
            ' Centred horizontally (panel 600 wide, label 200 gives x = 200) and placed at y equal
            ' to the panel height, at its bottom edge.
            labi.Location = New System.Drawing.Point(CInt((Panel2.Width - labi.Width) / 2), Panel2.Height)
            labi.TextAlign = ContentAlignment.TopCenter
            labi.BackColor = Color.Transparent
            Panel2.Controls.Add(labi)
            If WenOrImg = True Then
                MingDanTxt(CStr(odr_只读(0)), CInt(odr_只读(3)))
            Else
                MingDanIMG(CStr(odr_只读(0)), CInt(odr_只读(3)))
            End If
        Loop
        odr_只读.Close()
        odc_命令组.Close()
        odc_命令组 = Nothing
        ' When no tier row is found, the filter switches to entry MaxYiChouWanJiangInt and the
        ' list is rebuilt unless already on that entry; the timer starts only once some tier is shown.
        If AllCountInt = 0 Then
            ' The retry ends on its second pass, because the filter then already equals
            ' MaxYiChouWanJiangInt.
            If YiChouWanJiang <> MaxYiChouWanJiangInt Then
                YiChouWanJiang = MaxYiChouWanJiangInt
                JiangXiang()
            End If
        Else
            Timer1.Enabled = True
        End If
    End Sub

End Class
