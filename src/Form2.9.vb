' Keeps ListBox1 and the shared JiangXiangArr in step with rows of the jiangxiang table through
' OleDb, so that list index i always pairs with the Q0 key stored at JiangXiangArr(i). Adding,
' deleting and bulk import each change the table and then run the same refresh sequence: ShowJX,
' select the last item, SetJX, QingChuJiang. Moving an entry up or down swaps both collections and
' passes the two affected keys to JiangXiangSX. Import reads a text file and copies the row chosen
' in ComboBox1 once per line. Colour pickers, music-clearing panels, an advanced-options checkbox
' and help links each edit a single setting through EditJiangxXiang, EditQNBase or EditTextSub.
Imports System.Data.OleDb
Imports adodb
Imports EXCEL = Microsoft.Office.Interop.Excel
Imports System.Text
Imports System.Management
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Media
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Imaging
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub GJSetBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles GJSetBox1.CheckedChanged
        ' Shows or hides one fixed group of controls together: the L, Label and LJ labels, the T
        ' and TJ inputs, and Panel10 to Panel14. Both branches list the same controls, so a
        ' control added to one branch must also go in the other, or it will stay in one state.
        ' Checking the box makes Panel10 to Panel12 visible again, even after their music was
        ' cleared.
        If GJSetBox1.Checked = True Then
            L11.Visible = True
            L111.Visible = True
            L112.Visible = True
            L115.Visible = True
            L116.Visible = True
            L12.Visible = True
            L125.Visible = True
            L126.Visible = True
            L131.Visible = True
            L132.Visible = True
            L137.Visible = True
            L138.Visible = True
            L23.Visible = True
            L24.Visible = True
            L27.Visible = True
            L28.Visible = True
            L29.Visible = True
            L33.Visible = True
            L53.Visible = True
            L54.Visible = True
            L55.Visible = True
            L56.Visible = True
            L61.Visible = True
            L62.Visible = True
            L65.Visible = True
            L66.Visible = True
            L68.Visible = True
            L69.Visible = True
            L70.Visible = True
            L71.Visible = True
            L78.Visible = True
            L79.Visible = True
            L80.Visible = True
            L81.Visible = True
            L86.Visible = True
            L87.Visible = True
            Label1.Visible = True
            Label109.Visible = True
            Label111.Visible = True
            Label113.Visible = True
            Label118.Visible = True
            Label119.Visible = True
            Label19.Visible = True
            LJ14.Visible = True
            LJ15.Visible = True
            LJ16.Visible = True
            LJ17.Visible = True
            LJ27.Visible = True
            LJ28.Visible = True
            LJ40.Visible = True
            LJ41.Visible = True
            Panel10.Visible = True
            Panel11.Visible = True
            Panel12.Visible = True
            Panel13.Visible = True
            Panel14.Visible = True
            T11.Visible = True
            T111.Visible = True
            T112.Visible = True
            T115.Visible = True
            T116.Visible = True
            T12.Visible = True
            T125.Visible = True
            T126.Visible = True
            T131.Visible = True
            T132.Visible = True
            T137.Visible = True
            T138.Visible = True
            T23.Visible = True
            T24.Visible = True
            T27.Visible = True
            T28.Visible = True
            T29.Visible = True
            T33.Visible = True
            T53.Visible = True
            T54.Visible = True
            T55.Visible = True
            T56.Visible = True
            T61.Visible = True
            T62.Visible = True
            T65.Visible = True
            T66.Visible = True
            T68.Visible = True
            T69.Visible = True
            T70.Visible = True
            T71.Visible = True
            T78.Visible = True
            T79.Visible = True
            T80.Visible = True
            T81.Visible = True
            T86.Visible = True
            T87.Visible = True
            TJ14.Visible = True
            TJ15.Visible = True
            TJ16.Visible = True
            TJ17.Visible = True
            TJ27.Visible = True
            TJ28.Visible = True
            TJ40.Visible = True
            TJ41.Visible = True
        Else
            L11.Visible = False
            L111.Visible = False
            L112.Visible = False
            L115.Visible = False
            L116.Visible = False
            L12.Visible = False
            L125.Visible = False
            L126.Visible = False
            L131.Visible = False
            L132.Visible = False
            L137.Visible = False
            L138.Visible = False
            L23.Visible = False
            L24.Visible = False
            L27.Visible = False
            L28.Visible = False
            L29.Visible = False
            L33.Visible = False
            L53.Visible = False
            L54.Visible = False
            L55.Visible = False
            L56.Visible = False
            L61.Visible = False
            L62.Visible = False
            L65.Visible = False
            L66.Visible = False
            L68.Visible = False
            L69.Visible = False
            L70.Visible = False
            L71.Visible = False
            L78.Visible = False
            L79.Visible = False
            L80.Visible = False
            L81.Visible = False
            L86.Visible = False
            L87.Visible = False
            Label1.Visible = False
            Label109.Visible = False
            Label111.Visible = False
            Label113.Visible = False
            Label118.Visible = False
            Label119.Visible = False
            Label19.Visible = False
            LJ14.Visible = False
            LJ15.Visible = False
            LJ16.Visible = False
            LJ17.Visible = False
            LJ27.Visible = False
            LJ28.Visible = False
            LJ40.Visible = False
            LJ41.Visible = False
            Panel10.Visible = False
            Panel11.Visible = False
            Panel12.Visible = False
            Panel13.Visible = False
            Panel14.Visible = False
            T11.Visible = False
            T111.Visible = False
            T112.Visible = False
            T115.Visible = False
            T116.Visible = False
            T12.Visible = False
            T125.Visible = False
            T126.Visible = False
            T131.Visible = False
            T132.Visible = False
            T137.Visible = False
            T138.Visible = False
            T23.Visible = False
            T24.Visible = False
            T27.Visible = False
            T28.Visible = False
            T29.Visible = False
            T33.Visible = False
            T53.Visible = False
            T54.Visible = False
            T55.Visible = False
            T56.Visible = False
            T61.Visible = False
            T62.Visible = False
            T65.Visible = False
            T66.Visible = False
            T68.Visible = False
            T69.Visible = False
            T70.Visible = False
            T71.Visible = False
            T78.Visible = False
            T79.Visible = False
            T80.Visible = False
            T81.Visible = False
            T86.Visible = False
            T87.Visible = False
            TJ14.Visible = False
            TJ15.Visible = False
            TJ16.Visible = False
            TJ17.Visible = False
            TJ27.Visible = False
            TJ28.Visible = False
            TJ40.Visible = False
            TJ41.Visible = False
        End If
    End Sub

    Private Sub Pb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pb.Click
        ' Form17 is closed inside an empty Catch, so a failure there cannot stop Form6 from being
        ' shown.
        Try
            Form17.Close()
        Catch ex As Exception
        End Try
        ' Showing the form, restoring its window state and then focusing it brings Form6 forward
        ' even if it was minimized.
        Form6.Show()
        Form6.WindowState = FormWindowState.Normal
        Form6.Focus()
    End Sub

    Private Sub Pb_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pb.MouseHover
        Try
            Dim myImage As Image
            ' The image is loaded, copied into a new Bitmap and the original disposed, so the
            ' control keeps an in-memory copy and GDI+ does not hold the file locked. If the file
            ' is missing, the error is swallowed and the current background stays.
            Dim bmp As Image = Image.FromFile(System.Windows.Forms.Application.StartupPath + "/images/sys/md2.png")
            myImage = New Bitmap(bmp)
            bmp.Dispose()
            Pb.BackgroundImage = myImage
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Pb_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pb.MouseLeave
        Try
            Dim myImage As Image
            ' Uses the same load, copy and dispose pattern as the hover handler, restoring the
            ' other image when the pointer leaves.
            Dim bmp As Image = Image.FromFile(System.Windows.Forms.Application.StartupPath + "/images/sys/md1.png")
            myImage = New Bitmap(bmp)
            bmp.Dispose()
            Pb.BackgroundImage = myImage
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Label120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label120.Click
        ' Process.Start with a web address opens the page in the system's default browser through
        ' the shell.
        System.Diagnostics.Process.Start("http://www.vendor-soft.example/help.htm")
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim ObjConnection As New OleDbConnection
        ' The connection is opened before the Try, so a failure to open propagates to the caller
        ' without reaching Finally.
        ObjConnection.ConnectionString = DB_CnStr()
        ObjConnection.Open()
        Dim ObjCommand As OleDbCommand = New OleDbCommand
        Dim sql As String
        ' Only these 21 columns get values. Every other column of the new row is left to the
        ' database.
        sql = "insert into jiangxiang(Q1,Q8,Q9,Q12,Q14,Q16,Q18,Q19,Q20,Q22,Q23,Q27,Q28,Q35,Q38,Q39,Q40,Q41,Q42,Q43,Q44)"
        ' Q8 gets the current list count, which is the position after the last entry: with 3
        ' entries shown, the new row gets Q8 = 3. Q9 gets the local time formatted as text, and
        ' every other value is a fixed literal.
        sql += " values('新奖项','" & (ListBox1.Items.Count) & "','" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "','0','175','320','1','1','1','10','20','300','r','居中对齐','200','200','350','r','0','220','220')"
        Try
            ObjCommand = New OleDbCommand(sql, ObjConnection)
            ObjCommand.ExecuteNonQuery()
        Finally
            ObjConnection.Close()
        End Try
        ObjConnection = Nothing
        ' ShowJX runs before the last index is selected, then SetJX and QingChuJiang follow.
        ' Delete and import end with the same four calls.
        ShowJX()
        ListBox1.SelectedIndex = ListBox1.Items.Count - 1
        SetJX()
        QingChuJiang()
    End Sub

    Private Sub btnMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMove.Click
        ' At least one entry must remain, so the delete is refused when the list holds one item or
        ' fewer.
        If ListBox1.Items.Count <= 1 Then
            MsgBox("请注意：必须保留至少一个奖项！" & vbCrLf & vbCrLf & LianXi)
            Exit Sub
        End If
        If ListBox1.SelectedItem Is Nothing Then
        Else
            Dim sj As Integer = ListBox1.SelectedIndex
            ' sj indexes both ListBox1 and JiangXiangArr. The row deleted is the one whose Q0
            ' equals the key stored at that same index, after conversion with CInt.
            If sj >= 0 And sj <= ListBox1.Items.Count - 1 Then
                Dim ObjConnection As New OleDbConnection
                ObjConnection.ConnectionString = DB_CnStr()
                ObjConnection.Open()
                Dim ObjCommand As OleDbCommand = New OleDbCommand
                Dim sql As String
                sql = "delete * from jiangxiang where [q0]=" & CInt(JiangXiangArr(sj)) & ""
                Try
                    ObjCommand = New OleDbCommand(sql, ObjConnection)
                    ObjCommand.ExecuteNonQuery()
                Finally
                    ObjConnection.Close()
                End Try
                ObjConnection = Nothing
            End If
        End If
        ' The refresh calls also run when nothing was selected and nothing was deleted. The last
        ' entry is selected afterwards in either case.
        ShowJX()
        ListBox1.SelectedIndex = ListBox1.Items.Count - 1
        SetJX()
        QingChuJiang()
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        ' Moves the selected entry up one place by swapping it with its neighbour in both ListBox1
        ' and JiangXiangArr, which keeps the two aligned. Nothing changes at index 0 or when there
        ' is no selection.
        Dim it As Object = ListBox1.SelectedItem
        If it IsNot Nothing Then
            Dim idx As Integer = ListBox1.SelectedIndex
            If idx > 0 Then
                ListBox1.Items.RemoveAt(idx)
                ListBox1.Items.Insert(idx - 1, it)
                ListBox1.SelectedIndex = idx - 1
                JiangXiangListID = idx - 1
                ' The key is held in an Integer during the swap and written back with CStr, so
                ' JiangXiangArr keeps string values. For example, keys {7, 9} at indexes 0 and 1
                ' with idx = 1 become {9, 7}, and the selection moves to 0.
                Dim m As Integer = JiangXiangArr(idx)
                JiangXiangArr(idx) = JiangXiangArr(idx - 1)
                JiangXiangArr(idx - 1) = CStr(m)
                ' JiangXiangSX receives each swapped key with its new index, so both moved rows
                ' are passed, not only the selected one.
                JiangXiangSX(JiangXiangArr(idx), idx)
                JiangXiangSX(JiangXiangArr(idx - 1), idx - 1)
            End If
        End If
        QingChuJiang()
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim it As Object = ListBox1.SelectedItem
        If it IsNot Nothing Then
            Dim idx As Integer = ListBox1.SelectedIndex
            ' Mirrors btnUp_Click, and runs only when the selected item is not already last.
            If idx < ListBox1.Items.Count - 1 Then
                ListBox1.Items.RemoveAt(idx)
                ListBox1.Items.Insert(idx + 1, it)
                ListBox1.SelectedIndex = idx + 1
                JiangXiangListID = idx + 1
                ' Example: keys {7, 9} with idx = 0 become {9, 7}, and the selection and
                ' JiangXiangListID move to 1.
                Dim m As Integer = JiangXiangArr(idx)
                JiangXiangArr(idx) = JiangXiangArr(idx + 1)
                JiangXiangArr(idx + 1) = CStr(m)
                JiangXiangSX(JiangXiangArr(idx), idx)
                JiangXiangSX(JiangXiangArr(idx + 1), idx + 1)
            End If
        End If
        QingChuJiang()
    End Sub

    Private Sub Button3_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.LostFocus
        ' Each stop call has its own empty Catch, so a failure to stop SoundPlayer still lets
        ' StopMidi run.
        Try
            SoundPlayer.Stop()
        Catch ex As Exception
        End Try
        Try
            StopMidi()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Panel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel1.Click
        ' Panels 1 to 5 each open a fixed help page. For Panel3 and Panel5, the page number
        ' differs from the panel number.
        System.Diagnostics.Process.Start("http://www.vendor-help.example/help/1.htm")
    End Sub

    Private Sub Panel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel2.Click
        System.Diagnostics.Process.Start("http://www.vendor-help.example/help/2.htm")
    End Sub

    Private Sub Panel4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel4.Click
        System.Diagnostics.Process.Start("http://www.vendor-help.example/help/4.htm")
    End Sub

    Private Sub Panel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel3.Click
        System.Diagnostics.Process.Start("http://www.vendor-help.example/help/6.htm")
    End Sub

    Private Sub Panel5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel5.Click
        System.Diagnostics.Process.Start("http://www.vendor-help.example/help/9.htm")
    End Sub

    Private Sub T163_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T163.ValueChanged
        ' The new value is saved only while isFirstPostBack is True. Changes raised while it is
        ' False update the control but are not written through EditQNBase.
        If isFirstPostBack = True Then
            EditQNBase("Q163", CStr(T163.Value))
        End If
    End Sub

    Private Sub T164_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T164.ValueChanged
        If isFirstPostBack = True Then
            EditQNBase("Q164", CStr(T164.Value))
        End If
    End Sub

    Private Sub btnDao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDao.Click
        ' Panel6 is shown here and hidden again by Panel9_Click, or by B2_Click after an import.
        Panel6.Visible = True
    End Sub

    Private Sub Panel9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel9.Click
        Panel6.Visible = False
        Me.Focus()
    End Sub

    Private Sub B2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B2.Click
        ' Cleared first, as the other pickers do, so Cancel does not re-import the last file.
        OpenFileDialog1.FileName = ""
        ' Only .txt files are offered, and DaoRu decodes them as GB2312 text.
        OpenFileDialog1.Filter = "TextDocument(*.txt)|*.txt" '只显示 txt个文件
        OpenFileDialog1.ShowDialog()
        Dim DQLJ As String = Application.StartupPath '程序所在当前路径
        Dim ccc As String = OpenFileDialog1.FileName '获取路径和文件名
        If ccc = "" Then
        Else
            ' The chosen path goes into HM7, which DaoRu reads, and the progress bar is reset
            ' first. After the import the list is refreshed, the last entry selected and Panel6
            ' closed.
            HM7.Text = ccc
            Panel7.Visible = True
            ProgressBar1.Value = 0
            DaoRu()
            ShowJX()
            ListBox1.SelectedIndex = ListBox1.Items.Count - 1
            SetJX()
            QingChuJiang()
            Panel6.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Creates one new entry for each non-blank line of the file named in HM7. Each entry is a copy
    ''' of the row selected in ComboBox1, given the line's text as its name.
    ''' </summary>
    Sub DaoRu()
        ' An empty path stops the import with a message before any file access.
        If HM7.Text = "" Then
            MsgBox("请正确选择分类名单文件" & vbCrLf & vbCrLf & LianXi)
            Exit Sub
        End If
        Try
            Dim s1 As Integer = 0, s2 As Integer = 0, s4 As String
            ' The whole file is read as GB2312 and split on CRLF only, so a file with bare LF line
            ' endings arrives as a single line.
            s4 = My.Computer.FileSystem.ReadAllText(HM7.Text, System.Text.Encoding.GetEncoding("GB2312"))
            Dim bb() As Object = Split(s4, vbCrLf)
            ' The array starts at the line count, shrinks by one for each blank line, and packs
            ' non-blank lines to the front at index s2. For example, lines "A", "", "B" start at
            ' size 3, shrink to 2 at the blank, and end as {"A", "B"}. Lines keep their untrimmed
            ' text, because Trim is used only for the blank test.
            ReDim Preserve ChouJiangHaoMaArr(UBound(bb))
            For s1 = 0 To UBound(bb)
                If Trim(bb(s1)) <> "" Then
                    ChouJiangHaoMaArr(s2) = bb(s1)
                    s2 = s2 + 1
                Else
                    ReDim Preserve ChouJiangHaoMaArr(UBound(ChouJiangHaoMaArr) - 1)
                End If
            Next
        Catch ex As Exception
            ' A read failure shows the exception text, hides the progress panel and returns before
            ' any row is inserted.
            MsgBox(ex.Message)
            Panel7.Visible = False
            Exit Sub
        End Try
        ProgressBar1.Maximum = ChouJiangHaoMaArr.Length
        Dim zcount As String = "", i As Integer = 0
        ' Q8 values continue from the current list count: with 4 entries and 3 lines, the new rows
        ' get Q8 = 4, 5 and 6.
        Q8IntLX = ListBox1.Items.Count
        For i = 0 To UBound(ChouJiangHaoMaArr)
            FuZhiShuJi(CStr(ChouJiangHaoMaArr(i)), Q8IntLX)
            Q8IntLX = Q8IntLX + 1
            ProgressBar1.Value = ProgressBar1.Value + 1
            ' DoEvents lets the progress bar and counter label repaint between inserts. Each line
            ' opens and closes its own connection inside FuZhiShuJi.
            Application.DoEvents()
            Label13.Text = "正在导入" & CStr(ProgressBar1.Value) & "/" & CStr(ProgressBar1.Maximum)
        Next
        Panel7.Visible = False
        ' The reported count is the final array length, which is the number of non-blank lines.
        MsgBox("恭喜，共成功导入" & UBound(ChouJiangHaoMaArr) + 1 & "条分类")
    End Sub

    ''' <summary>
    ''' Inserts one row per call, copied from the template row, for the import loop in DaoRu.
    ''' </summary>
    Sub FuZhiShuJi(ByVal sName As String, ByVal sQ8Int As Integer)
        Dim ObjConnection As New OleDbConnection
        ObjConnection.ConnectionString = DB_CnStr()
        ObjConnection.Open()
        Dim ObjCommand As OleDbCommand = New OleDbCommand
        ' The name passes through ZiFu before it is placed between single quotes in the SQL text.
        sName = ZiFu(sName)
        Dim s1 As String = ""
        ' INSERT ... SELECT copies columns Q2 to Q45 from the row whose Q0 equals
        ' ComboBox1.SelectedValue. Only Q1 (the name), Q8 (the given order) and Q9 (the current
        ' time) are replaced. If no row matches, nothing is inserted.
        s1 = "INSERT INTO jiangxiang(Q1,Q2,Q3,Q4,Q5,Q6,Q7,Q8,Q9,Q10,Q11,Q12,Q13,Q14,Q15,Q16,Q17,Q18,Q19,Q20,Q21,Q22,Q23,Q24,Q25,Q26,Q27,Q28,Q29,Q30,Q31,Q32,Q33,Q34,Q35,Q36,Q37,Q38,Q39,Q40,Q41,Q42,Q43,Q44,Q45)"
        s1 = s1 & " SELECT '" & sName & "',Q2,Q3,Q4,Q5,Q6,Q7," & sQ8Int & ",'" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "',Q10,Q11,Q12,Q13,Q14,Q15,Q16,Q17,Q18,Q19,Q20,Q21,Q22,Q23,Q24,Q25,Q26,Q27,Q28,Q29,Q30,Q31,Q32,Q33,Q34,Q35,Q36,Q37,Q38,Q39,Q40,Q41,Q42,Q43,Q44,Q45 FROM jiangxiang WHERE Q0=" & ComboBox1.SelectedValue & " "
        Try
            ObjCommand = New OleDbCommand(s1, ObjConnection)
            ObjCommand.ExecuteNonQuery()
        Finally
            ObjConnection.Close()
        End Try
        ObjConnection = Nothing
    End Sub

    Private Sub Panel10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel10.Click
        Try
            ' On Yes, EditTextSub is given an empty string for field q4 and Panel10 is hidden.
            ' Exceptions are swallowed, so if the clear fails the success message is skipped and
            ' nothing is reported.
            Dim msgwq As MsgBoxResult = MsgBox("是否将启动音乐删除", MsgBoxStyle.YesNo)
            If msgwq = MsgBoxResult.Yes Then
                EditTextSub("", "q4", 1)
                MsgBox("已清除启动音乐")
                Panel10.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Panel11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel11.Click
        Try
            ' Uses the same confirm-and-clear flow as Panel10_Click, for field q17 and Panel11.
            Dim msgwq As MsgBoxResult = MsgBox("是否将滚动音乐删除", MsgBoxStyle.YesNo)
            If msgwq = MsgBoxResult.Yes Then
                EditTextSub("", "q17", 1)
                MsgBox("已清除滚动音乐")
                Panel11.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Panel12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel12.Click
        Try
            ' Uses the same confirm-and-clear flow as Panel10_Click, for field q8 and Panel12.
            Dim msgwq As MsgBoxResult = MsgBox("是否将中奖音乐删除", MsgBoxStyle.YesNo)
            If msgwq = MsgBoxResult.Yes Then
                EditTextSub("", "q8", 1)
                MsgBox("已清除中奖音乐")
                Panel12.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TJ21c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ21c.Click
        Try
            ' The dialog is seeded with the swatch colour and its result is not checked, so
            ' pressing Cancel writes the unchanged colour back.
            ColorDialog1.Color = TJ21c.BackColor
            ColorDialog1.ShowDialog()
            TJ21c.BackColor = ColorDialog1.Color
            Dim s12 As String = ""
            ' FontFun combines TJ21's font with the chosen colour into one string, which
            ' EditJiangxXiang saves as Q21. The T-prefixed handlers further down save through
            ' EditQNBase instead.
            s12 = FontFun(TJ21.Font, TJ21c.BackColor)
            EditJiangxXiang("Q21", s12)

            Dim colorstr As String = ""
            ' The loop reads custom-colour indexes 0 to 15 into Q166 as integers, each followed by
            ' a comma, so the stored text ends with a trailing comma. Every colour handler here
            ' rewrites this same field.
            For i As Integer = 0 To 15
                colorstr = colorstr & CStr(ColorDialog1.CustomColors(i)) & ","
            Next
            EditQNBase("Q166", colorstr)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub TJ13c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ13c.Click
        Try
            ' Same pattern as TJ21c_Click, using TJ13's font and saving the result as Q13 through
            ' EditJiangxXiang.
            ColorDialog1.Color = TJ13c.BackColor
            ColorDialog1.ShowDialog()
            TJ13c.BackColor = ColorDialog1.Color
            Dim s12 As String = ""
            s12 = FontFun(TJ13.Font, TJ13c.BackColor)
            EditJiangxXiang("Q13", s12)

            Dim colorstr As String = ""
            For i As Integer = 0 To 15
                colorstr = colorstr & CStr(ColorDialog1.CustomColors(i)) & ","
            Next
            EditQNBase("Q166", colorstr)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub TJ26c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ26c.Click
        Try
            ' Same pattern as TJ21c_Click, using TJ26's font and saving the result as Q26 through
            ' EditJiangxXiang.
            ColorDialog1.Color = TJ26c.BackColor
            ColorDialog1.ShowDialog()
            TJ26c.BackColor = ColorDialog1.Color
            Dim s12 As String = ""
            s12 = FontFun(TJ26.Font, TJ26c.BackColor)
            EditJiangxXiang("Q26", s12)

            Dim colorstr As String = ""
            For i As Integer = 0 To 15
                colorstr = colorstr & CStr(ColorDialog1.CustomColors(i)) & ","
            Next
            EditQNBase("Q166", colorstr)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub T21c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T21c.Click
        Try
            ' Same flow, but the font-and-colour string for T21 is saved as Q21 through EditQNBase
            ' rather than EditJiangxXiang.
            ColorDialog1.Color = T21c.BackColor
            ColorDialog1.ShowDialog()
            T21c.BackColor = ColorDialog1.Color
            Dim s12 As String = ""
            s12 = FontFun(T21.Font, T21c.BackColor)
            EditQNBase("Q21", s12)

            Dim colorstr As String = ""
            For i As Integer = 0 To 15
                colorstr = colorstr & CStr(ColorDialog1.CustomColors(i)) & ","
            Next
            EditQNBase("Q166", colorstr)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub T26c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T26c.Click
        Try
            ' Same EditQNBase flow as T21c_Click, using T26's font and saving the result as Q26.
            ColorDialog1.Color = T26c.BackColor
            ColorDialog1.ShowDialog()
            T26c.BackColor = ColorDialog1.Color
            Dim s12 As String = ""
            s12 = FontFun(T26.Font, T26c.BackColor)
            EditQNBase("Q26", s12)

            Dim colorstr As String = ""
            For i As Integer = 0 To 15
                colorstr = colorstr & CStr(ColorDialog1.CustomColors(i)) & ","
            Next
            EditQNBase("Q166", colorstr)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub T77c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T77c.Click
        Try
            ' Same EditQNBase flow as T21c_Click, using T77's font and saving the result as Q77.
            ColorDialog1.Color = T77c.BackColor
            ColorDialog1.ShowDialog()
            T77c.BackColor = ColorDialog1.Color
            Dim s12 As String = ""
            s12 = FontFun(T77.Font, T77c.BackColor)
            EditQNBase("Q77", s12)

            Dim colorstr As String = ""
            For i As Integer = 0 To 15
                colorstr = colorstr & CStr(ColorDialog1.CustomColors(i)) & ","
            Next
            EditQNBase("Q166", colorstr)

        Catch ex As Exception

        End Try
    End Sub

End Class
