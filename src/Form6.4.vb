' Keeps the list in the mingdan table and its layout settings in the qnbase row with Q0=1, and
' lets the user edit, clear, reset, dedupe, shuffle and page through that list. Form6_Load reads
' the layout strings and generator settings into shared fields and controls, copies the layout
' into the LS working arrays, fills the T165 column chooser and calls BanTu to redraw the grid.
' Each action that changes data writes to the database first and then calls BanTu, so the grid
' always reflects stored rows. The layout strings zdStr, MaxLenJiang, MaxLenJiangStr and
' MaxLenJiangTit are index-aligned comma lists, and any method that changes them writes them back
' through EditQNBase. Form2.T119a and T119b decide whether the text or the image variant of delete
' and dedupe runs.
Imports System.Data.OleDb
Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' False until Form6_Load has finished; T163_ValueChanged reads it to decide whether to save
    ''' Q163.
    ''' </summary>
    Dim isFirstPostBack As Boolean
    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stays False while the saved values are put into the controls, so T163 is not written
        ' back during the load.
        isFirstPostBack = False
        ' The import and progress panels show only while an import or a list operation runs.
        Panel1.Visible = False
        Panel2.Visible = False
        LianXi = "技术支持QQ：100000001 " + vbCrLf + "手机/微信：13800000001、13800000002、13800000003 " + vbCrLf + "固话：010-00000000" + vbCrLf + "网站：www.lottery-soft.example/haoyun 网店：shop.lottery-soft.example "
        Dim conn As New OleDbConnection
        Dim cmd As OleDbCommand
        conn.ConnectionString = DB_CnStr()
        conn.Open()
        ' Only the first matching row is read. If no row matches, the shared fields keep their
        ' earlier values and the controls keep their designer values.
        cmd = New OleDbCommand("select * from qnbase where Q0=1", conn)
        Dim dr As OleDbDataReader
        dr = cmd.ExecuteReader
        If dr.Read Then
            ' The list layout, read as Form3 reads it: Q167 columns, Q139 lengths, Q140 longest
            ' values, Q171 titles, index-aligned.
            If IsDBNull(dr.Item("Q167")) Then
                ' zdStr always ends with a comma. Later code strips the last character before
                ' splitting, e.g. "q0,q1,q11," becomes "q0,q1,q11", which splits into three
                ' entries.
                zdStr = "q1,"
            ElseIf dr.Item("Q167") = "" Then
                zdStr = "q1,"
            Else : zdStr = dr.Item("Q167")
            End If
            If IsDBNull(dr.Item("Q139")) Then
                MaxLenJiang = "0"
            ElseIf dr.Item("Q139") = "" Then
                MaxLenJiang = "0"
            Else : MaxLenJiang = dr.Item("Q139")
            End If
            If IsDBNull(dr.Item("Q140")) Then
                MaxLenJiangStr = ""
            ElseIf dr.Item("Q140") = "" Then
                MaxLenJiangStr = ""
            Else : MaxLenJiangStr = dr.Item("Q140")
            End If
            If IsDBNull(dr.Item("Q171")) Then
                MaxLenJiangTit = ""
            ElseIf dr.Item("Q171") = "" Then
                MaxLenJiangTit = ""
            Else : MaxLenJiangTit = dr.Item("Q171")
            End If
            ' "0" means the list carries the q0 number in front.
            If IsDBNull(dr.Item("Q176")) Then
                xhBool = False
            ElseIf dr.Item("Q176") = "0" Then
                xhBool = True
            Else
                xhBool = False
            End If
            ' Generator settings: HM1 q95 最小号码, HM2 q96 最大号码, HM3 q97 位数, HM5 q99 and HM4
            ' q41 ("0" = ticked) 去除包含数.
            If IsDBNull(dr.Item("Q95")) Then
                HM1.Value = 0
            ElseIf dr.Item("Q95") = "" Then
                HM1.Value = 0
            Else : HM1.Value = CInt(dr.Item("Q95"))
            End If
            If IsDBNull(dr.Item("Q96")) Then
                HM2.Value = 0
            ElseIf dr.Item("Q96") = "" Then
                HM2.Value = 0
            Else : HM2.Value = CInt(dr.Item("Q96"))
            End If
            If IsDBNull(dr.Item("Q97")) Then
                HM3.Value = 0
            ElseIf dr.Item("Q97") = "" Then
                HM3.Value = 0
            Else : HM3.Value = CInt(dr.Item("Q97"))
            End If
            If IsDBNull(dr.Item("Q99")) Then
                HM5.Value = 0
            ElseIf dr.Item("Q99") = "" Then
                HM5.Value = 0
            Else : HM5.Value = CInt(dr.Item("Q99"))
            End If
            If IsDBNull(dr.Item("Q41")) Then
                HM4.Checked = False
            ElseIf dr.Item("Q41") = "0" Then
                HM4.Checked = True
            Else
                HM4.Checked = False
            End If
            If IsDBNull(dr.Item("Q163")) Then
                T163.Value = 0
            ElseIf dr.Item("Q163") = "" Then
                T163.Value = 0
            Else : T163.Value = CInt(dr.Item("Q163"))
            End If
        End If
        dr.Close()
        conn.Close()
        conn = Nothing
        ' The imports start from these copies of the saved layout.
        LSzdStr = zdStr
        ' Working copies: LSzdArr drops zdStr's trailing comma, but the other three lists are
        ' stored without one and are split as they are.
        LSzdArr = Split(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), ",")
        LSMaxLenJiangStrArr = Split(MaxLenJiangStr, ",")
        LSMaxLenJiangArr = Split(MaxLenJiang, ",")
        LSMaxLenJiangTitArr = Split(MaxLenJiangTit, ",")
        ' T165Sub gets the full zdStr and removes the q0 entry itself.
        T165Sub(zdStr)
        Call BanTu()
        isFirstPostBack = True
    End Sub
    '确定
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Tab 3 switches Form2 to the image mode (T119b); every other tab switches to the text
        ' mode (T119a). Tab 1 is the only case that leaves Panel10 as it is.
        Select Case TabControl1.SelectedIndex
            Case 0
                ' The Integer 1 converts to True for Checked.
                Form2.T119a.Checked = 1
                ' DataGridView2 columns 2 to 4 are touched only when shujuBool is True. Text mode
                ' hides columns 2 and 3 and titles column 4 as the list column; image mode shows
                ' them and titles column 4 as the picture name.
                If shujuBool = True Then
                    Me.DataGridView2.Columns(2).Visible = False
                    Me.DataGridView2.Columns(3).Visible = False
                    Me.DataGridView2.Columns(4).HeaderText = "名单1"
                    Me.DataGridView2.Columns(4).Width = 100
                End If
                Panel10.Visible = False
            Case 1
                Form2.T119a.Checked = 1
                If shujuBool = True Then
                    Me.DataGridView2.Columns(2).Visible = False
                    Me.DataGridView2.Columns(3).Visible = False
                    Me.DataGridView2.Columns(4).HeaderText = "名单1"
                    Me.DataGridView2.Columns(4).Width = 100
                End If
            Case 2
                Form2.T119a.Checked = 1
                If shujuBool = True Then
                    Me.DataGridView2.Columns(2).Visible = False
                    Me.DataGridView2.Columns(3).Visible = False
                    Me.DataGridView2.Columns(4).HeaderText = "名单1"
                    Me.DataGridView2.Columns(4).Width = 100
                End If
                Panel10.Visible = False
            Case 3
                Form2.T119b.Checked = 1
                If shujuBool = True Then
                    Me.DataGridView2.Columns(2).Visible = True
                    Me.DataGridView2.Columns(3).Visible = True
                    Me.DataGridView2.Columns(4).HeaderText = "图片名称"
                    Me.DataGridView2.Columns(4).Width = 100
                End If
                Panel10.Visible = False
            Case Else
                Form2.T119a.Checked = 1
                If shujuBool = True Then
                    Me.DataGridView2.Columns(2).Visible = False
                    Me.DataGridView2.Columns(3).Visible = False
                    Me.DataGridView2.Columns(4).HeaderText = "名单1"
                    Me.DataGridView2.Columns(4).Width = 100
                End If
                Panel10.Visible = False
        End Select
    End Sub
    '删除数据
    '删除数据执行按钮
    Public Sub DeleteShuJu()
        Dim con As New OleDbConnection
        con.ConnectionString = DB_CnStr()
        con.Open()
        Try
        Dim cmd As OleDbCommand
        ' Removes every row, then reseeds the q0 autonumber so the next inserted row gets q0 = 1
        ' again.
        Dim StrSql As String = "delete * from mingdan"
        cmd = New OleDbCommand(StrSql, con)
        cmd.ExecuteNonQuery()
        StrSql = "Alter TABLE mingdan Alter COLUMN q0 COUNTER (1, 1)"
        cmd = New OleDbCommand(StrSql, con)
        cmd.ExecuteNonQuery()
        '重置数据层基本设置
        Dim DelzdArr() As Object
        ' With the q0 entry removed, index 0 is always q1, so the loop from 1 drops every extra
        ' column and keeps q0 and q1. Example: "q0,q1,q11,q12," gives q1,q11,q12, which drops q11
        ' and q12.
        If xhBool = True Then
            DelzdArr = Split(Replace(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), "q0,", ""), ",")
        Else
            DelzdArr = Split(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), ",")
        End If
        ' With only one entry, UBound is 0 and no column is dropped.
        If UBound(DelzdArr) > 0 Then
            For is_i = 1 To UBound(DelzdArr)
                StrSql = "alter table mingdan drop column " & DelzdArr(is_i)
                cmd = New OleDbCommand(StrSql, con)
                cmd.ExecuteNonQuery()
            Next
        End If
        Catch ex As Exception
            con.Close()
            Throw
        End Try
        ' Default layouts, index-aligned: with xhBool the number column comes first. The lengths
        ' "4,2" match the sample longest values "aaaa" and "aa".
        If xhBool = True Then
            zdStr = "q0,q1,"
            MaxLenJiang = "4,2"
            MaxLenJiangStr = "aaaa,aa"
            MaxLenJiangTit = "序号,名单"
        Else
            zdStr = "q1,"
            MaxLenJiang = "2"
            MaxLenJiangStr = "aa"
            MaxLenJiangTit = "名单"
        End If
        ' The working copies are rebuilt so later imports and edits start from the reset layout,
        ' not the one that listed the dropped columns.
        LSzdStr = zdStr
        LSzdArr = Split(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), ",")
        LSMaxLenJiangStrArr = Split(MaxLenJiangStr, ",")
        LSMaxLenJiangArr = Split(MaxLenJiang, ",")
        LSMaxLenJiangTitArr = Split(MaxLenJiangTit, ",")
        ' Saved so the stored layout matches the table after its columns were dropped.
        Call EditQNBase("Q167", zdStr)
        Call EditQNBase("Q139", MaxLenJiang)
        Call EditQNBase("Q140", MaxLenJiangStr)
        Call EditQNBase("Q171", MaxLenJiangTit)
        T165Sub(zdStr)
        con.Close()
        con = Nothing
        ' Hides the progress panel that Button4_Click showed before calling this.
        Panel2.Visible = False
        Call BanTu()
        MsgBox("数据已清空")
    End Sub
    '删除图片执行按钮
    Public Sub DeleteShuJuImg()
        Try
            ' Moves the picture folder under the startup path to the recycle bin. Any error from
            ' the delete, such as a missing folder, is ignored, so the table reset below still
            ' runs.
            My.Computer.FileSystem.DeleteDirectory(Application.StartupPath + "/shuju/tu", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
        Catch myException As Exception
        End Try
        ' From here the steps match DeleteShuJu: clear rows, reseed q0, drop extra columns,
        ' restore the default layout and save it. Only the closing message differs.
        Dim con As New OleDbConnection
        con.ConnectionString = DB_CnStr()
        con.Open()
        Try
        Dim cmd As OleDbCommand
        Dim StrSql As String = "delete * from mingdan"
        cmd = New OleDbCommand(StrSql, con)
        cmd.ExecuteNonQuery()
        StrSql = "Alter TABLE mingdan Alter COLUMN q0 COUNTER (1, 1)"
        cmd = New OleDbCommand(StrSql, con)
        cmd.ExecuteNonQuery()
        '重置数据层基本设置
        Dim DelzdArr() As Object
        If xhBool = True Then
            DelzdArr = Split(Replace(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), "q0,", ""), ",")
        Else
            DelzdArr = Split(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), ",")
        End If
        If UBound(DelzdArr) > 0 Then
            For is_i = 1 To UBound(DelzdArr)
                StrSql = "alter table mingdan drop column " & DelzdArr(is_i)
                cmd = New OleDbCommand(StrSql, con)
                cmd.ExecuteNonQuery()
            Next
        End If
        Catch ex As Exception
            con.Close()
            Throw
        End Try
        If xhBool = True Then
            zdStr = "q0,q1,"
            MaxLenJiang = "4,2"
            MaxLenJiangStr = "aaaa,aa"
            MaxLenJiangTit = "序号,名单"
        Else
            zdStr = "q1,"
            MaxLenJiang = "2"
            MaxLenJiangStr = "aa"
            MaxLenJiangTit = "名单"
        End If
        LSzdStr = zdStr
        LSzdArr = Split(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), ",")
        LSMaxLenJiangStrArr = Split(MaxLenJiangStr, ",")
        LSMaxLenJiangArr = Split(MaxLenJiang, ",")
        LSMaxLenJiangTitArr = Split(MaxLenJiangTit, ",")
        Call EditQNBase("Q167", zdStr)
        Call EditQNBase("Q139", MaxLenJiang)
        Call EditQNBase("Q140", MaxLenJiangStr)
        Call EditQNBase("Q171", MaxLenJiangTit)
        T165Sub(zdStr)
        con.Close()
        con = Nothing
        Panel2.Visible = False
        Call BanTu()
        MsgBox("图片数据已清空")
    End Sub
    '编辑修改数据
    '编辑名单层，网格数据源编辑完毕事件
    Private Sub DataGridView2_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        ' RowIndex is -1 for the header row, which has no record to save. The row is saved once the
        ' grid has finished its edit: EditSJ rebuilds the grid, which it can't while committing.
        If e.RowIndex <> -1 Then
            Me.BeginInvoke(New Action(Of Integer)(AddressOf EditSJ), e.RowIndex)
        End If
    End Sub
    '编辑名单层，网格数据源编辑名单执行按钮
    Public Sub EditSJ(ByVal sid As Integer)
        ' Reads one grid row and writes it back by its q0 key. Cell 0 is q0, cell 1 is the status
        ' text, cell 4 is q1, and cells 5 onward are the extra q11, q12 and later fields.
        Dim con As New OleDbConnection
        con.ConnectionString = DB_CnStr()
        con.Open()
        Dim cmd As New OleDbCommand
        Dim zt As Integer
        ' The status text maps to q5: 未抽 gives 0, 已抽 gives 1, and any other text gives 2.
        If DataGridView2.Rows(sid).Cells(1).Value = "未抽" Then
            zt = 0
        ElseIf DataGridView2.Rows(sid).Cells(1).Value = "已抽" Then
            zt = 1
        Else
            zt = 2
        End If
        Dim StrSql As String = "update mingdan set q1='" & ZiFu(DataGridView2.Rows(sid).Cells(4).Value) & "',q5='" & zt & "' where q0=" & DataGridView2.Rows(sid).Cells(0).Value
        cmd = New OleDbCommand(StrSql, con)
        cmd.ExecuteNonQuery()
        ' LSMaxLenJiangStrArr holds the longest value seen for each layout entry. With xhBool,
        ' entry 0 belongs to q0, so q1 sits at index 1.
        If xhBool = True Then
            If LenCLong(ZiFu(DataGridView2.Rows(sid).Cells(4).Value)) > LenCLong(LSMaxLenJiangStrArr(1)) Then
                LSMaxLenJiangStrArr(1) = ZiFu(DataGridView2.Rows(sid).Cells(4).Value)
            End If
        Else
            If LenCLong(ZiFu(DataGridView2.Rows(sid).Cells(4).Value)) > LenCLong(LSMaxLenJiangStrArr(0)) Then
                LSMaxLenJiangStrArr(0) = ZiFu(DataGridView2.Rows(sid).Cells(4).Value)
            End If
        End If
        ' Extra columns exist only when the grid has more than five columns.
        If DataGridView2.ColumnCount - 1 > 4 Then
            For zd_i = 5 To DataGridView2.ColumnCount - 1
                ' Grid column to field: zd_i = 5 writes q11, zd_i = 6 writes q12. The layout index
                ' is zd_i - 3 with the number column (5 to 2) and zd_i - 4 without it (5 to 1).
                StrSql = "update mingdan set q" & 10 + zd_i - 4 & "='" & ZiFu(DataGridView2.Rows(sid).Cells(zd_i).Value) & "' where q0=" & DataGridView2.Rows(sid).Cells(0).Value
                cmd = New OleDbCommand(StrSql, con)
                cmd.ExecuteNonQuery()
                If xhBool = True Then
                    If LenCLong(ZiFu(DataGridView2.Rows(sid).Cells(zd_i).Value)) > LenCLong(LSMaxLenJiangStrArr(zd_i - 3)) Then
                        LSMaxLenJiangStrArr(zd_i - 3) = ZiFu(DataGridView2.Rows(sid).Cells(zd_i).Value)
                    End If
                Else
                    If LenCLong(ZiFu(DataGridView2.Rows(sid).Cells(zd_i).Value)) > LenCLong(LSMaxLenJiangStrArr(zd_i - 4)) Then
                        LSMaxLenJiangStrArr(zd_i - 4) = ZiFu(DataGridView2.Rows(sid).Cells(zd_i).Value)
                    End If
                End If
            Next
        End If
        con.Close()
        con = Nothing
        ' Both strings are rebuilt from the array: MaxLenJiangStr joins the longest values, and
        ' MaxLenJiang joins their LenCLong lengths in the same order.
        MaxLenJiangStr = ""
        MaxLenJiang = ""
        For zd_i = 0 To UBound(LSMaxLenJiangStrArr)
            MaxLenJiangStr = MaxLenJiangStr & LSMaxLenJiangStrArr(zd_i) & ","
            MaxLenJiang = MaxLenJiang & LenCLong(LSMaxLenJiangStrArr(zd_i)) & ","
        Next
        ' The trailing comma is removed here, unlike zdStr, which keeps its comma.
        MaxLenJiang = Microsoft.VisualBasic.Left(MaxLenJiang, Len(MaxLenJiang) - 1)
        MaxLenJiangStr = Microsoft.VisualBasic.Left(MaxLenJiangStr, Len(MaxLenJiangStr) - 1)
        ' Only the lengths and longest values change. The column list Q167 and the titles are left
        ' as they are.
        Call EditQNBase("Q139", MaxLenJiang)
        Call EditQNBase("Q140", MaxLenJiangStr)
        Call BanTu()
        MsgBox("编辑成功")
    End Sub
    Private Sub TextBox1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' F10 toggles the height between 600 and 215. Shrinking stores 1 and growing stores 0
        ' through yincangmingdan. At any other height F10 does nothing.
        If e.KeyCode = Keys.F10 And Me.Height = 600 Then
            Me.Height = 215
            yincangmingdan(1)
        ElseIf e.KeyCode = Keys.F10 And Me.Height = 215 Then
            Me.Height = 600
            yincangmingdan(0)
        End If
    End Sub
    Public Sub yincangmingdan(ByVal Data As Integer)
        Dim con As New OleDbConnection
        con.ConnectionString = DB_CnStr()
        con.Open()
        Dim cmd As New OleDbCommand
        ' Stores the flag in q161 of the settings row, then redraws the grid.
        Dim StrSql As String = "update qnbase set [q161]='" & Data & "' where [q0]=1"
        cmd = New OleDbCommand(StrSql, con)
        cmd.ExecuteNonQuery()
        con.Close()
        con = Nothing
        Call BanTu()
        MsgBox("操作成功！")
    End Sub
    '修改已抽为未抽按钮
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim xz As MsgBoxResult
        xz = MsgBox("是否将已抽名单改为未抽？", MsgBoxStyle.YesNo, "好运抽奖提示您")
        If xz = MsgBoxResult.Yes Then
            Dim con As New OleDbConnection
            con.ConnectionString = DB_CnStr()
            con.Open()
            Dim cmd As New OleDbCommand
            ' Only rows marked 1 (已抽) go back to 0. Rows with status 2 are left as they are.
            Dim StrSql As String = "update mingdan set [q5]=0 where q5=1"
            cmd = New OleDbCommand(StrSql, con)
            cmd.ExecuteNonQuery()
            con.Close()
            con = Nothing
            Call BanTu()
            MsgBox("操作成功！")
        End If
    End Sub
    '输入页码，回车跳转
    Private Sub TPage_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TPage.KeyUp
        ' Key code 13 is Enter.
        If e.KeyCode = 13 Then
            Call BanTu()
        End If
    End Sub
    Private Sub TPage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TPage.TextChanged
        ' Non-integer text becomes "1". Integer text is normalised through CInt, e.g. "007"
        ' becomes "7". Setting Text here raises this handler again, but the second pass produces
        ' the same text.
        Dim CS As String = TPage.Text
        If IsDBNull(CS) Then
            CS = "1"
        ElseIf Not Form2.IsIntegerText(CS) Then
            CS = "1"
        Else
            CS = CInt(CS)
        End If
        TPage.Text = CS
    End Sub
    '首页
    Private Sub Page1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Page1.Click
        TPage.Text = "1"
        Call BanTu()
    End Sub
    '尾页
    Private Sub Page2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Page2.Click
        ' The last page is requested as page 9999.
        TPage.Text = "9999"
        Call BanTu()
    End Sub
    '上一页
    Private Sub Page3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Page3.Click
        ' Setting Text runs TPage_TextChanged first, so BanTu reads the normalised page number.
        TPage.Text = CInt(TPage.Text) - 1
        Call BanTu()
    End Sub
    '下一页
    Private Sub Page4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Page4.Click
        TPage.Text = CInt(TPage.Text) + 1
        Call BanTu()
    End Sub
    Private Sub Panel5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel5.Click
        ' Opens the help page in the default browser.
        Process.Start("http://www.help-site.example/help/10.htm")
    End Sub
    '每页记录数事件
    Private Sub T163_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T163.ValueChanged
        ' Skipped while Form6_Load fills T163, so loading the saved value does not write it
        ' straight back.
        If isFirstPostBack = True Then
            Call EditQNBase("Q163", CStr(T163.Value))
        End If
    End Sub
    '数据处理
    '抽奖名单去重
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim xz As MsgBoxResult
        xz = MsgBox("是否操作名单去重？", MsgBoxStyle.YesNo, "好运抽奖提示您")
        If xz = MsgBoxResult.Yes Then
            ' DoEvents lets the new label text paint before the dedupe call, which runs on the UI
            ' thread.
            Label15.Text = "正在去重数据，请稍后..."
            Application.DoEvents()
            Panel2.Visible = True
            ' Text mode runs QuChong and image mode runs QuChongImg, following the Form2 radio
            ' choice.
            If Form2.T119a.Checked Then
                Call QuChong()
            Else
                Call QuChongImg()
            End If
        End If
    End Sub
    Sub T165Sub(ByVal zdStr As String)
        ' This local LSzdArr hides the shared one. It always drops the q0 entry, whatever xhBool
        ' is, so the chooser lists only data columns.
        Dim LSzdArr As Object = Split(Replace(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), "q0,", ""), ",")
        Dim Rs As DataTable
        Dim DR As DataRow
        ' Items are "-1" for all columns, then 0 to n-1 shown one-based. Example: "q0,q1,q11,"
        ' gives 全部列数据 (-1), 第1列数据 (0) and 第2列数据 (1).
        Rs = New DataTable
        Rs.Columns.Add("Q0")
        Rs.Columns.Add("Q1")
        Rs.Clear()
        ' The binding is removed first, because Items cannot be cleared while DataSource is set.
        T165.DataSource = Nothing
        T165.Items.Clear()
        DR = Rs.NewRow()
        DR("Q0") = "-1"
        DR("Q1") = "全部列数据"
        '插入数据行
        Rs.Rows.InsertAt(DR, Rs.Rows.Count)
        For S_L512 = 0 To UBound(LSzdArr)
            DR = Rs.NewRow()
            DR("Q0") = S_L512
            DR("Q1") = "第" & S_L512 + 1 & "列数据"
            '插入数据行
            Rs.Rows.InsertAt(DR, Rs.Rows.Count)
        Next
        ' DisplayMember and ValueMember are set after binding, and they name the two columns added
        ' above.
        T165.DataSource = Rs
        T165.DisplayMember = "Q1"
        T165.ValueMember = "Q0"
    End Sub
    '抽奖名单打乱
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim xz As MsgBoxResult
        xz = MsgBox("是否操作名单打乱？", MsgBoxStyle.YesNo, "好运抽奖提示您")
        If xz = MsgBoxResult.Yes Then
            Label15.Text = "正在打乱数据，请稍后..."
            ' Same pattern as the dedupe button: the label is painted, the progress panel is
            ' shown, then DaLuan runs.
            Application.DoEvents()
            Panel2.Visible = True
            Call DaLuan()
        End If
    End Sub
    '抽奖名单删除
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim xz As MsgBoxResult
        xz = MsgBox("是否删除抽奖名单？", MsgBoxStyle.YesNo, "好运抽奖提示您")
        If xz = MsgBoxResult.Yes Then
            Label15.Text = "正在删除数据，请稍后..."
            Application.DoEvents()
            Panel2.Visible = True
            ' Exceptions that the delete methods rethrow end here as a message. The progress panel
            ' then stays visible, since the delete methods hide it only on success.
            If Form2.T119a.Checked Then
                Try
                    Call DeleteShuJu()
                Catch ex As Exception
                    MsgBox("删除名单出错，建议重新生成名单在尝试删除操作。")
                End Try
            Else
                Try
                    Call DeleteShuJuImg()
                Catch ex As Exception
                    MsgBox("删除名单出错，建议重新生成名单在尝试删除操作。")
                End Try
            End If

        End If

    End Sub
    '抽奖名单复制粘贴
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Nothing happens when the paste box is empty. The import panel and progress bar are reset
        ' before CopyDaoRu runs, and Panel10 is hidden after it returns.
        If Tfuzhi.Text <> "" Then
            Panel1.Visible = True
            ProgressBar1.Value = 0
            Call CopyDaoRu()
            Panel10.Visible = False
        End If
    End Sub
End Class
