' The form fills the mingdan table from a dropped or chosen text file (one row per non-blank
' line), from the image files under a chosen folder tree, or from a generated number range. It can
' also shuffle rows or delete duplicate rows. Each import opens an OleDb connection from DB_CnStr
' and inserts rows whose Q10 is the current time. It tracks the longest entry and rebuilds
' comma-joined lists from the form-level LS arrays. Those lists are saved with EditQNBase and the
' column list is passed to T165Sub on this form and on Form2. After an import, shuffle or
' de-duplication, XuHao and BanTu run before the result message.
Imports valviza.Form2
Imports ADODB
Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sized in DaoRu to the number of split lines, then shrunk by one for each blank line, so its
    ''' upper bound plus one ends as the count of non-blank lines.
    ''' </summary>
    Dim ChouJiangHaoMaArr() As Object
    Dim LianXi As String
    Dim LSzdStr As String
    ''' <summary>
    ''' The LS arrays are parallel lists split from the saved comma-joined strings; an index in one
    ''' refers to the same column slot in the others.
    ''' </summary>
    Dim LSzdArr() As Object
    ''' <summary>
    ''' Slot 0 holds the longest entry, or slot 1 when xhBool is set, so with xhBool the array needs
    ''' at least two elements. LSMaxLenJiangTitArr must be at least as long, because the rebuild
    ''' loops index it by the same index.
    ''' </summary>
    Dim LSMaxLenJiangStrArr() As Object
    Dim LSMaxLenJiangArr() As Object
    Dim LSMaxLenJiangTitArr() As Object
    ''' <summary>
    ''' When True, imports write the longest entry to slot 1 instead of slot 0, and InsertMingDan
    ''' puts q0 in front of the column list.
    ''' </summary>
    Dim xhBool As Boolean
    Dim Pzz As Image
    ''' <summary>
    ''' Last path taken from a drop and handed to DaoRu.
    ''' </summary>
    Dim address As String

    Dim zdStr As String
    Dim MaxLenJiangStr As String                '获奖者最长的一个
    Dim MaxLenJiang As String                   '获奖者最长字符,保存其长度
    Dim MaxLenJiangTit As String                '获奖者最长的标题 

    ''' <summary>
    ''' Thumbnails every image under the folder in HM9 into shuju/tu under the startup path, keeping
    ''' the same relative subfolders. Each image gets a row with Q1 set to the file name without its
    ''' extension and Q2 set to the saved relative path; Button1 is enabled again at the end.
    ''' </summary>
    Sub ImgChuShiHua()

        zdStr = LSzdStr
        MaxLenJiangStr = ""
        MaxLenJiang = ""
        MaxLenJiangTit = ""

        Dim sp() As String
        Dim cmd As OleDb.OleDbCommand
        Dim cnn As OleDb.OleDbConnection
        Dim Dir() As String
        Dim FNo As Integer                  '子目录编号

        Dim idir As Integer                 '子目录编号
        Dim icount As Integer               '文件数计数
        '批量导入文件
        Dim imax As Integer

        Dim NowMaxStr As String = ""
        Dim Nv As Integer = 0               '已导入图片数
        If xhBool = True Then
            ' Starts from the stored longest entry for the active slot, so the slot is replaced
            ' only by a longer image name.
            NowMaxStr = LSMaxLenJiangStrArr(1)
        Else
            NowMaxStr = LSMaxLenJiangStrArr(0)
        End If

        '链接数据库
        cnn = New OleDb.OleDbConnection
        cnn.ConnectionString = DB_CnStr()
        cnn.Open()
        cmd = New OleDb.OleDbCommand

        '获得全部子目录
        ReDim Dir(0)
        FNo = 1
        idir = 0
        icount = 0
        imax = 0
        Dir(0) = HM9.Text

        ' Dir works as a queue: each pass appends the children of Dir(idir), and the loop stops
        ' once idir passes the last index, so every nested folder is listed. For example, a root
        ' holding A, where A holds B, gives root, A, B.
        Do
            Dim subdir As String
            For Each subdir In IO.Directory.GetDirectories(Dir(idir))
                ReDim Preserve Dir(FNo)
                Dir(FNo) = subdir
                FNo += 1
            Next subdir
            idir += 1
            If Dir.GetUpperBound(0) < idir Then Exit Do
        Loop
        '图片数

        For Each subdir In Dir
            Dim SubFile As String
            Dim SubFileInfo As IO.FileInfo
            Dim filename As String

            For Each SubFile In IO.Directory.GetFiles(subdir)
                Try
                    SubFileInfo = New IO.FileInfo(SubFile)
                    If SubFileInfo.Exists Then
                        ReDim Preserve sp(icount)
                        filename = LCase(SubFileInfo.Name)
                        ' The name is lowercased first, so extensions match in any case.
                        If Microsoft.VisualBasic.Right(filename, 3) = "jpg" Or Microsoft.VisualBasic.Right(filename, 3) = "gif" Or Microsoft.VisualBasic.Right(filename, 3) = "bmp" Or Microsoft.VisualBasic.Right(filename, 3) = "png" Or Microsoft.VisualBasic.Right(filename, 4) = "jpeg" Then
                            imax = imax + 1
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next SubFile
        Next subdir

        ProgressBar1.Maximum = imax
        '搜索全部文件
        For Each subdir In Dir
            Dim SubFile As String
            Dim SubFileInfo As IO.FileInfo
            Dim filename As String
            For Each SubFile In IO.Directory.GetFiles(subdir)
                Try
                    SubFileInfo = New IO.FileInfo(SubFile)
                    If SubFileInfo.Exists Then
                        ReDim Preserve sp(icount)
                        filename = LCase(SubFileInfo.Name)
                        If Microsoft.VisualBasic.Right(filename, 3) = "jpg" Or Microsoft.VisualBasic.Right(filename, 3) = "gif" Or Microsoft.VisualBasic.Right(filename, 3) = "bmp" Or Microsoft.VisualBasic.Right(filename, 3) = "png" Or Microsoft.VisualBasic.Right(filename, 4) = "jpeg" Then
                            '处理图片文件
                            Try
                                Pzz = GetMinPic(Image.FromFile(SubFile))
                                ' Mid starts one past the root and its separator, and the file
                                ' name is cut off. For example, HM9 "C:\pics" (7 chars) and file
                                ' "C:\pics\a\x.jpg" give "a\x.jpg" minus "x.jpg", which is "a\".
                                Dim Path As String = Application.StartupPath & "/shuju/tu/" & Microsoft.VisualBasic.Left(Mid(SubFile, Len(HM9.Text) + 2), Len(Mid(SubFile, Len(HM9.Text) + 2)) - Len(SubFileInfo.Name))
                                System.IO.Directory.CreateDirectory(Path)
                                Pzz.Save(Path & SubFileInfo.Name)
                                ' Releases the thumbnail bitmap before the next file is loaded.
                                Pzz.Dispose()
                                GC.Collect()
                            Catch ex As Exception
                                ' A failed thumbnail is only reported; the row below is still
                                ' inserted.
                                MsgBox(ex.Message)
                            End Try
                            Dim Str1 As String = "/shuju/tu/" & Microsoft.VisualBasic.Left(Mid(SubFile, Len(HM9.Text) + 2), Len(Mid(SubFile, Len(HM9.Text) + 2)) - Len(SubFileInfo.Name)) & SubFileInfo.Name
                            Dim Str2 As String
                            If Microsoft.VisualBasic.Right(filename, 4) = "jpeg" Then
                                ' For example, "cat.jpeg" gives "cat" and "dog.png" gives "dog".
                                Str2 = Microsoft.VisualBasic.Left(SubFileInfo.Name, Len(SubFileInfo.Name) - 5)         '去除最后5个字符 .jpeg
                            Else
                                Str2 = Microsoft.VisualBasic.Left(SubFileInfo.Name, Len(SubFileInfo.Name) - 4)         '去除最后4个字符 .jpg .gif .png
                            End If
                            ' Single quotes are doubled because both values are placed inside
                            ' quoted literals in the SQL text.
                            Str2 = Replace(Str2, "'", "''")
                            Str1 = Replace(Str1, "'", "''")

                            ' Q5, Q7 and Q9 start at 0 and Q3, Q4, Q6 and Q8 start empty. Q10 gets
                            ' the time in yyyy-MM-dd HH:mm:ss form.
                            Dim Q1Str As String = "insert into mingdan(Q1,Q2,Q3,Q4,Q5,Q6,Q7,Q8,Q9,Q10) values('" & Str2 & "','" & Str1 & "','','',0,'',0,'',0,'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')"
                            cmd = New OleDb.OleDbCommand(Q1Str, cnn)
                            cmd.ExecuteNonQuery()
                            Nv += 1

                            If LenCLong(Str2) > LenCLong(NowMaxStr) Then
                                NowMaxStr = Str2
                            End If

                            ProgressBar1.Value = ProgressBar1.Value + 1
                            Label12.Text = "已导入" & ProgressBar1.Value & "张/共" & ProgressBar1.Maximum & "张"
                            Application.DoEvents()

                        End If
                        ' Counts every existing file, image or not; it only sets the size of sp.
                        icount += 1
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Next SubFile
        Next subdir

        ' The value is stored inside a comma-joined list and split again, so a comma in it would
        ' shift the slots after it.
        NowMaxStr = Replace(NowMaxStr, ",", "-")
        If xhBool = True Then
            LSMaxLenJiangStrArr(1) = NowMaxStr
        Else
            LSMaxLenJiangStrArr(0) = NowMaxStr
        End If

        ' Rebuilds the three lists in step. The length list gets LenCLong of each entry, so a
        ' longest entry of "abc" adds LenCLong("abc") at the same position.
        For Ni = 0 To UBound(LSMaxLenJiangStrArr)
            MaxLenJiangStr = MaxLenJiangStr & LSMaxLenJiangStrArr(Ni) & ","
            MaxLenJiang = MaxLenJiang & LenCLong(LSMaxLenJiangStrArr(Ni)) & ","
            MaxLenJiangTit = MaxLenJiangTit & LSMaxLenJiangTitArr(Ni) & ","
        Next

        ' Each string ends in a separator comma that is dropped here. This needs the arrays to be
        ' non-empty, because Left with a length of -1 throws.
        MaxLenJiang = Microsoft.VisualBasic.Left(MaxLenJiang, Len(MaxLenJiang) - 1)
        MaxLenJiangStr = Microsoft.VisualBasic.Left(MaxLenJiangStr, Len(MaxLenJiangStr) - 1)
        MaxLenJiangTit = Microsoft.VisualBasic.Left(MaxLenJiangTit, Len(MaxLenJiangTit) - 1)

        LSzdStr = zdStr                                             '1是否开启 0 不开启
        ' zdStr must end with a comma; for example, "q0,q1," splits to {"q0","q1"}.
        LSzdArr = Split(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), ",")
        LSMaxLenJiangStrArr = Split(MaxLenJiangStr, ",")
        LSMaxLenJiangArr = Split(MaxLenJiang, ",")
        LSMaxLenJiangTitArr = Split(MaxLenJiangTit, ",")

        EditQNBase("Q167", zdStr)
        EditQNBase("Q139", MaxLenJiang)
        EditQNBase("Q140", MaxLenJiangStr)
        EditQNBase("Q171", MaxLenJiangTit)
        Form2.T165Sub(zdStr)
        T165Sub(zdStr)

        cnn.Close()
        cnn = Nothing
        ' The connection is closed before XuHao and BanTu run.
        XuHao()
        BanTu()
        MsgBox("恭喜，共成功导入" & Nv & "张图片")
        Panel1.Visible = False
        Button1.Enabled = True
    End Sub

    ''' <summary>
    ''' Gives each row whose q5 is 0 a new random q7, so sorting by q7 gives a new order; rows with
    ''' other q5 values keep their q7.
    ''' </summary>
    Sub DaLuan()
        Dim cmd As OleDb.OleDbCommand
        Dim cnn As New OleDb.OleDbConnection
        cnn.ConnectionString = DB_CnStr()
        cnn.Open()

        cmd = New OleDb.OleDbCommand("select  * from mingdan where q5=0", cnn)
        Dim dr As OleDb.OleDbDataReader
        dr = cmd.ExecuteReader
        Dim Strq As String
        While dr.Read
            Randomize()
            ' Rnd lies in [0,1), so q7 falls between 50000 and 99999 inclusive.
            Strq = "update mingdan set q7=" & Int(((Rnd() * 50000) + 50000)) & " where q0=" & CInt(dr("Q0").ToString) & ""
            cmd = New OleDb.OleDbCommand(Strq, cnn)
            cmd.ExecuteNonQuery()
        End While
        dr.Close()
        cnn.Close()
        cnn = Nothing
        XuHao()
        Panel2.Visible = False
        BanTu()
        MsgBox("打乱成功")
    End Sub

    ''' <summary>
    ''' Only file drops are accepted, and they are shown with the copy cursor.
    ''' </summary>
    Private Sub Form1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Each dropped path is imported in turn. HM7 is set so that DaoRu's non-empty check passes,
    ''' and the path itself is passed so DaoRu reads that file.
    ''' </summary>
    Private Sub Form1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Try
            Dim s() As String
            s = e.Data.GetData(DataFormats.FileDrop)
            Dim ostr As String
            For Each ostr In s
                HM7.Text = ostr
                address = ostr
                Panel1.Visible = True
                DaoRu(address)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    '导入抽奖名单：选择txt文件，与拖入文件同样导入
    Private Sub B2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B2.Click
        OpenFileDialog1.Filter = "文本文件(*.txt)|*.txt"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        HM7.Text = OpenFileDialog1.FileName
        Panel1.Visible = True
        ProgressBar1.Value = 0
        ' An empty argument makes DaoRu read the file named in HM7.
        DaoRu("")
    End Sub

    '导入图片：选择图片文件夹
    Private Sub B3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B3.Click
        ' Cancelling leaves the form and the table unchanged.
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        HM9.Text = FolderBrowserDialog1.SelectedPath
        Panel1.Visible = True
        ProgressBar1.Value = 0
        ' ImgChuShiHua enables it again when the import is done.
        Button1.Enabled = False
        ImgChuShiHua()
    End Sub

    ''' <summary>
    ''' Q1Str is the path of the file to read; when it is empty, HM7 is read instead. Each non-blank
    ''' line becomes one row with Q1 as a bound parameter.
    ''' </summary>
    Sub DaoRu(ByVal Q1Str As String)

        zdStr = LSzdStr
        MaxLenJiangStr = ""
        MaxLenJiang = ""
        MaxLenJiangTit = ""

        Dim cmd As OleDb.OleDbCommand
        Dim cnn As OleDb.OleDbConnection

        Dim NowMaxStr As String = ""
        '链接数据库
        cnn = New OleDb.OleDbConnection
        cnn.ConnectionString = DB_CnStr()
        cnn.Open()
        cmd = New OleDb.OleDbCommand
        ' With no file chosen nothing is read, and the message shows LianXi.
        If HM7.Text <> "" Then
            Dim str As String
            Dim DaoRuOk As Boolean = False
            Try
                Dim Nk As Integer = 0
                Dim Nv As Integer = 0
                Dim sr As IO.StreamReader
                Dim Strn As String
                If Q1Str = "" Then
                    ' Encoding.Default reads the file in the system's ANSI code page.
                    sr = New IO.StreamReader(HM7.Text, System.Text.Encoding.Default)
                Else
                    sr = New IO.StreamReader(Q1Str, System.Text.Encoding.Default)
                End If
                Strn = sr.ReadToEnd '返回字符串 
                ' Lines end in CRLF or a bare LF.
                Dim sp() As Object = Split(Replace(Strn, vbCrLf, vbLf), vbLf, -1, CompareMethod.Binary)
                ' Sized to the number of lines including blanks; Preserve keeps any earlier
                ' contents in the low slots.
                ReDim Preserve ChouJiangHaoMaArr(UBound(sp))
                ' The maximum counts blank lines too, so the check before each increment keeps
                ' Value from passing Maximum.
                ProgressBar1.Maximum = ChouJiangHaoMaArr.Length
                Dim newStr As String = ""
                For Nk = 0 To UBound(sp)
                    ' Blank means empty after trimming, whether or not CheckBox1 is set.
                    If Trim(sp(Nk)) <> "" Then
                        ChouJiangHaoMaArr(Nv) = sp(Nk)                          '送入物料编号
                        Nv += 1
                        ' With CheckBox1 checked, surrounding spaces are removed; otherwise the
                        ' line is stored as read.
                        If CheckBox1.Checked = True Then
                            newStr = Trim(sp(Nk))
                        Else
                            newStr = sp(Nk)
                        End If
                        ' Bound as a parameter below, so only tabs are taken out; quotes stay as typed.
                        newStr = Replace(newStr, vbTab, "")

                        str = "insert into mingdan(Q1,Q2,Q3,Q4,Q5,Q6,Q7,Q8,Q9,Q10) values(?,'','','',0,'',0,'',0,'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')"

                        cmd = New OleDb.OleDbCommand(str, cnn)
                        ' Appending "" turns Nothing into an empty string before binding.
                        cmd.Parameters.AddWithValue("?", newStr & "")
                        cmd.ExecuteNonQuery()

                        If LenCLong(newStr) > LenCLong(NowMaxStr) Then
                            NowMaxStr = newStr
                        End If

                        If ProgressBar1.Value < ProgressBar1.Maximum Then
                            ProgressBar1.Value = ProgressBar1.Value + 1
                        End If
                        Application.DoEvents()
                    Else
                        ' Keeps the array length equal to the number of non-blank lines seen.
                        ReDim Preserve ChouJiangHaoMaArr(UBound(ChouJiangHaoMaArr) - 1)
                    End If
                    Label12.Text = "正在导入" & ProgressBar1.Value & "/" & ProgressBar1.Maximum
                Next
                ' NowMaxStr starts empty in this method, so the slot gets this file's longest line
                ' even if an earlier one was longer.
                If xhBool = True Then
                    LSMaxLenJiangStrArr(1) = NowMaxStr
                Else
                    LSMaxLenJiangStrArr(0) = NowMaxStr
                End If

                For Ni = 0 To UBound(LSMaxLenJiangStrArr)
                    MaxLenJiangStr = MaxLenJiangStr & LSMaxLenJiangStrArr(Ni) & ","
                    MaxLenJiang = MaxLenJiang & LenCLong(LSMaxLenJiangStrArr(Ni)) & ","
                    MaxLenJiangTit = MaxLenJiangTit & LSMaxLenJiangTitArr(Ni) & ","
                Next

                MaxLenJiang = Microsoft.VisualBasic.Left(MaxLenJiang, Len(MaxLenJiang) - 1)
                MaxLenJiangStr = Microsoft.VisualBasic.Left(MaxLenJiangStr, Len(MaxLenJiangStr) - 1)
                MaxLenJiangTit = Microsoft.VisualBasic.Left(MaxLenJiangTit, Len(MaxLenJiangTit) - 1)

                LSzdStr = zdStr                                             '1是否开启 0 不开启
                LSzdArr = Split(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), ",")
                LSMaxLenJiangStrArr = Split(MaxLenJiangStr, ",")
                LSMaxLenJiangArr = Split(MaxLenJiang, ",")
                LSMaxLenJiangTitArr = Split(MaxLenJiangTit, ",")

                EditQNBase("Q167", zdStr)
                EditQNBase("Q139", MaxLenJiang)
                EditQNBase("Q140", MaxLenJiangStr)
                EditQNBase("Q171", MaxLenJiangTit)
                Form2.T165Sub(zdStr)
                T165Sub(zdStr)

                cnn.Close()
                cnn = Nothing
                ' Set only when every step above succeeded.
                DaoRuOk = True
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            ' These run even after a failure, but the count message appears only on success.
            XuHao()
            BanTu()
            If DaoRuOk Then MsgBox("恭喜，共成功导入" & UBound(ChouJiangHaoMaArr) + 1 & "条数据")
            Panel1.Visible = False
        Else
            MsgBox("请正确选择抽奖号码文件" & vbCrLf & vbCrLf & LianXi)
        End If
    End Sub

    '生成号码：HM1到HM2，补0到HM3位，勾选HM4时去除包含HM5的号码
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim HaoMa As String
        Dim Nv As Integer = 0
        MaxLenJiangStr = ""
        MaxLenJiang = ""
        Panel1.Visible = True
        ProgressBar1.Value = 0
        ' When HM2 is below HM1 the maximum is left as it was, and the loop below runs zero times.
        If HM2.Value >= HM1.Value Then ProgressBar1.Maximum = HM2.Value - HM1.Value + 1
        For Nk As Integer = HM1.Value To HM2.Value
            HaoMa = ApplicationEvent.Bu0(CStr(Nk), HM3.Value)
            ' With HM4 unchecked every number is kept. With it checked, a number is dropped when
            ' it contains HM5's digits; HM5 = 4 drops "014" and "140".
            If HM4.Checked = False Or InStr(HaoMa, CStr(HM5.Value)) = 0 Then
                ' Each number is inserted over its own connection inside InsertMingDan.
                InsertMingDan(HaoMa)
                Nv += 1
            End If
            If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value += 1
            Label12.Text = "正在导入" & ProgressBar1.Value & "/" & ProgressBar1.Maximum
            Application.DoEvents()
        Next
        XuHao()
        BanTu()
        MsgBox("恭喜，共成功导入" & Nv & "条数据")
        Panel1.Visible = False
    End Sub

    '插入抽奖列表
    Sub InsertMingDan(ByVal Q1Str As String)

        ' Inserts one entry after passing it through ZiFu and tracks the longest entry across
        ' calls in MaxLenJiangStr. Button3 clears it first. The saved lists are rewritten on every
        ' call.
        Dim cmd As OleDb.OleDbCommand
        Dim cnn As OleDb.OleDbConnection

        '链接数据库
        cnn = New OleDb.OleDbConnection
        cnn.ConnectionString = DB_CnStr()
        cnn.Open()
        cmd = New OleDb.OleDbCommand

        Dim newStr As Object = ApplicationEvent.ZiFu(Q1Str)

        If LenCLong(newStr) > LenCLong(MaxLenJiangStr) Then
            MaxLenJiangStr = newStr
            ' Holds the length as text, because it is saved as part of a comma list.
            MaxLenJiang = LenCLong(MaxLenJiangStr)
        End If

        Dim Q1Str2 As String = "insert into mingdan(Q1,Q2,Q3,Q4,Q5,Q6,Q7,Q8,Q9,Q10) values(?,'','','',0,'',0,'',0,'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')"
        cmd = New OleDb.OleDbCommand(Q1Str2, cnn)
        cmd.Parameters.AddWithValue("?", newStr & "")
        cmd.ExecuteNonQuery()

        cnn.Close()
        cnn = Nothing

        ' The column list is reset to q1 alone. With xhBool set, q0 is added in front, with
        ' placeholder text "aaaa" and length 4 for its slot in what is saved.
        zdStr = "q1,"
        If xhBool = True Then
            zdStr = "q0," & zdStr
        End If

        EditQNBase("Q167", zdStr)
        ' With xhBool and a longest entry of "000123", Q140 is saved as "aaaa,000123" and Q139 as
        ' "4," followed by LenCLong("000123").
        EditQNBase("Q139", IIf(xhBool, "4,", "") & MaxLenJiang)
        EditQNBase("Q140", IIf(xhBool, "aaaa,", "") & MaxLenJiangStr)
        Form2.T165Sub(zdStr)
        T165Sub(zdStr)
    End Sub

    ''' <summary>
    ''' For each distinct q2, the saved image path, only the row with the highest q0 is kept. For
    ''' example, rows with q0 3 and 7 that share a q2 lose row 3.
    ''' </summary>
    Sub QuChongImg()

        Dim cmd As OleDb.OleDbCommand
        Dim cnn As New OleDb.OleDbConnection
        cnn.ConnectionString = DB_CnStr()
        cnn.Open()
        cmd = New OleDb.OleDbCommand
        Dim myStr As String = "delete from mingdan where q0 not in (select max(q0) from mingdan group by q2)"
        cmd = New OleDb.OleDbCommand(myStr, cnn)
        cmd.ExecuteNonQuery()
        cnn.Close()
        cnn = Nothing
        XuHao()
        Panel2.Visible = False
        BanTu()
        MsgBox("去除重复数据成功")
    End Sub

    Sub QuChong()

        Dim cmd As OleDb.OleDbCommand
        Dim cnn As New OleDb.OleDbConnection
        cnn.ConnectionString = DB_CnStr()
        cnn.Open()
        cmd = New OleDb.OleDbCommand

        Dim myStr As String
        ' "-1" groups by every column in zdStr except q0, so a row is deleted only when all those
        ' columns match another row with a higher q0.
        If T165.SelectedValue = "-1" Then
            ' For example, zdStr "q0,q1,q2," loses its last comma and then "q0,", leaving "q1,q2"
            ' for the group by.
            myStr = "delete from mingdan where q0 not in (select max(q0) from mingdan group by " & Replace(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), "q0,", "") & ")"
        Else
            Dim sarr() As Object = Split(Replace(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), "q0,", ""), ",")
            ' Any other value indexes that same list; with "q1,q2", value 1 groups by q2 alone.
            myStr = "delete from mingdan where q0 not in (select max(q0) from mingdan group by " & sarr(T165.SelectedValue) & ")"
        End If
        cmd = New OleDb.OleDbCommand(myStr, cnn)
        cmd.ExecuteNonQuery()
        cnn.Close()
        cnn = Nothing
        XuHao()
        Panel2.Visible = False
        BanTu()
        MsgBox("去除重复数据成功")
    End Sub
End Class
