' Drives Form3's keyboard commands and builds prize text from the OleDb table shuju. The KeyUp
' handler has two gates: isFirstPostBack must be True for any key to act, and ChouJiangKaiGuan
' must be True for the function keys. F2 lays out LJXName, LJPName and LJPImg from parallel arrays
' indexed by DangQianJiangXiang and records that index in YiChouWanJiangId, which F4 and F6 then
' read. F6 fills Panel15 through SubQiJiang, and F7/F8 copy state into Form1 labels before showing
' Form8. JiangXiang rebuilds YiZhongJiangMingDanStr by writing one header per group and calling
' MingDanTxt to append that group's rows.
Imports System.Data.OleDb
Imports System.Drawing.Text
Imports System.Drawing


Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Private Sub Form3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        ' Until isFirstPostBack is True, every key is ignored, including Escape.
        If isFirstPostBack = False Then
            Exit Sub
        End If

        ' Next is the same key value as PageDown, so the six keys PageDown, Up, Down, PageUp,
        ' Enter and Space each call ChouJiangPanDuan.
        If e.KeyCode = Keys.Next Then
            ChouJiangPanDuan()
        End If

        If e.KeyCode = Keys.Up Then
            ChouJiangPanDuan()
        End If

        If e.KeyCode = Keys.Down Then
            ChouJiangPanDuan()
        End If

        If e.KeyCode = Keys.PageUp Then
            ChouJiangPanDuan()
        End If

        If e.KeyCode = Keys.Enter Then
            ChouJiangPanDuan()
        End If

        If e.KeyCode = Keys.Space Then
            ChouJiangPanDuan()
        End If

        ' This check runs after the calls above, so a change ChouJiangPanDuan makes to
        ' ChouJiangKaiGuan already applies to the same key press.
        If ChouJiangKaiGuan = False Then
            Exit Sub
        End If


        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If


        If e.KeyCode = Keys.F2 Then
            ' A negative index means there is nothing to show, so no array is indexed with it.
            If DangQianJiangXiang < 0 Then
                Exit Sub
            End If

            F2Bool = True


            Panel1.Controls.Clear()

            LJXName.Text = JiangXiangNameArr(DangQianJiangXiang)
            LJXName.Visible = True
            ' F2 records the id and the array index separately; F4 and F6 later look up names
            ' through YiChouWanJiangId.
            YiChouWanJiang = JiangXiangIdArr(DangQianJiangXiang)
            YiChouWanJiangId = DangQianJiangXiang



            Dim mycolor As Color
            Dim myfont As Font


            ' Both DBNull and an empty string fall back to yellow 42-point bold; if ShowColor or
            ' ShowFont throws, the empty Catch leaves the label's previous color or font in place.
            Try
                If IsDBNull(JiangXiangNameFontArr(DangQianJiangXiang)) = True Then
                    LJXName.ForeColor = Color.Yellow
                    LJXName.Font = New System.Drawing.Font("宋体", 42, System.Drawing.FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
                ElseIf JiangXiangNameFontArr(DangQianJiangXiang) = "" Then
                    LJXName.ForeColor = Color.Yellow
                    LJXName.Font = New System.Drawing.Font("宋体", 42, System.Drawing.FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
                Else

                    mycolor = ShowColor(JiangXiangNameFontArr(DangQianJiangXiang))
                    LJXName.ForeColor = mycolor

                    myfont = ShowFont(JiangXiangNameFontArr(DangQianJiangXiang))
                    LJXName.Font = myfont

                End If


            Catch ex As Exception

            End Try

            ' Each position value follows the same rule: DBNull or "" gives the default, and any
            ' other value is converted implicitly to an Integer pixel position.
            If IsDBNull(JiangXiangNameTopArr(DangQianJiangXiang)) = True Then
                LJXName.Top = 190
            ElseIf JiangXiangNameTopArr(DangQianJiangXiang) = "" Then
                LJXName.Top = 190
            Else
                LJXName.Top = JiangXiangNameTopArr(DangQianJiangXiang)
            End If


            If IsDBNull(JiangXiangNameLeftArr(DangQianJiangXiang)) = True Then
                ' Centering divides with "/", which yields a Double that is rounded on assignment;
                ' with form width 1024 and label width 401, (1024-401)/2 = 311.5 becomes 312.
                LJXName.Left = (Me.Width - LJXName.Width) / 2
            ElseIf JiangXiangNameLeftArr(DangQianJiangXiang) = "" Then
                LJXName.Left = (Me.Width - LJXName.Width) / 2
            Else
                LJXName.Left = JiangXiangNameLeftArr(DangQianJiangXiang)
            End If


            LZhuangTai.Text = ""
            LJPName.Visible = True
            LJPName.Text = JiangXiangJPNameArr(DangQianJiangXiang)


            Try

                If IsDBNull(JiangXiangJPNameFontArr(DangQianJiangXiang)) = True Then
                    LJPName.ForeColor = Color.Yellow
                    LJPName.Font = New System.Drawing.Font("宋体", 20, System.Drawing.FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
                ElseIf JiangXiangJPNameFontArr(DangQianJiangXiang) = "" Then
                    LJPName.ForeColor = Color.Yellow
                    LJPName.Font = New System.Drawing.Font("宋体", 20, System.Drawing.FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
                Else

                    mycolor = ShowColor(JiangXiangJPNameFontArr(DangQianJiangXiang))
                    LJPName.ForeColor = mycolor

                    myfont = ShowFont(JiangXiangJPNameFontArr(DangQianJiangXiang))
                    LJPName.Font = myfont

                End If

            Catch ex As Exception

            End Try

            If IsDBNull(JiangXiangJPNameTopArr(DangQianJiangXiang)) = True Then
                LJPName.Top = 300
            ElseIf JiangXiangJPNameTopArr(DangQianJiangXiang) = "" Then
                LJPName.Top = 300
            Else
                LJPName.Top = JiangXiangJPNameTopArr(DangQianJiangXiang)
            End If

            If IsDBNull(JiangXiangJPNameLeftArr(DangQianJiangXiang)) = True Then
                LJPName.Left = (Me.Width - LJPName.Width) / 2
            ElseIf JiangXiangJPNameLeftArr(DangQianJiangXiang) = "" Then
                LJPName.Left = (Me.Width - LJPName.Width) / 2
            ElseIf JiangXiangJPNameLeftArr(DangQianJiangXiang) = "r" Then
                LJPName.Left = Me.Width - LJPName.Width - 20
            Else
                LJPName.Left = JiangXiangJPNameLeftArr(DangQianJiangXiang)
            End If


            LJPImg.Visible = True

            Try
                Dim img As Image
                ' The image is copied into a new Bitmap and the loaded one is disposed, so the
                ' control does not keep the file open; the old background is disposed only after
                ' the swap, so the control never holds a disposed image.
                Dim oldimg As System.Drawing.Image = System.Drawing.Image.FromFile(JiangXiangJPImgArr(DangQianJiangXiang))
                img = New System.Drawing.Bitmap(oldimg)
                oldimg.Dispose()
                Dim previmg As Image = LJPImg.BackgroundImage
                LJPImg.BackgroundImage = img
                If previmg IsNot Nothing Then
                    previmg.Dispose()
                End If

            Catch ex As Exception
                ' Any load failure, such as a missing file or a bad path, leaves the picture area
                ' empty.
                LJPImg.BackgroundImage = Nothing
            End Try

            ' Width and height are set before Left, so the centered and right-aligned positions
            ' below use the new size.
            If IsDBNull(JiangXiangJPImgWidthArr(DangQianJiangXiang)) = True Then
                LJPImg.Width = 200
            ElseIf JiangXiangJPImgWidthArr(DangQianJiangXiang) = "" Then
                LJPImg.Width = 200
            Else
                LJPImg.Width = JiangXiangJPImgWidthArr(DangQianJiangXiang)
            End If

            If IsDBNull(JiangXiangJPImgHeightArr(DangQianJiangXiang)) = True Then
                LJPImg.Height = 200
            ElseIf JiangXiangJPImgHeightArr(DangQianJiangXiang) = "" Then
                LJPImg.Height = 200
            Else
                LJPImg.Height = JiangXiangJPImgHeightArr(DangQianJiangXiang)
            End If


            If IsDBNull(JiangXiangJPImgTopArr(DangQianJiangXiang)) = True Then
                LJPImg.Top = 350
            ElseIf JiangXiangJPImgTopArr(DangQianJiangXiang) = "" Then
                LJPImg.Top = 350
            Else
                LJPImg.Top = JiangXiangJPImgTopArr(DangQianJiangXiang)
            End If

            If IsDBNull(JiangXiangJPImgLeftArr(DangQianJiangXiang)) = True Then
                LJPImg.Left = (Me.Width - LJPImg.Width) / 2
            ElseIf JiangXiangJPImgLeftArr(DangQianJiangXiang) = "" Then
                LJPImg.Left = (Me.Width - LJPImg.Width) / 2
            ElseIf JiangXiangJPImgLeftArr(DangQianJiangXiang) = "r" Then
                LJPImg.Left = Me.Width - LJPImg.Width - 20
            Else
                LJPImg.Left = JiangXiangJPImgLeftArr(DangQianJiangXiang)
            End If

        End If

        ' F5 only clears text and images; it does not change the visibility that F2 set.
        If e.KeyCode = Keys.F5 Then
            Panel1.Controls.Clear()
            LJXName.Text = ""
            LZhuangTai.Text = ""
            LJPName.Text = ""
            LJPImg.BackgroundImage = Nothing
        End If


        If e.KeyCode = Keys.F4 Then

            Panel3.Visible = True
            ' FindString selects the first item that begins with the name; if none matches it
            ' returns -1, which clears the selection.
            ComboBox1.SelectedIndex = ComboBox1.FindString(JiangXiangNameArr(YiChouWanJiangId))
            TJ18.Value = 0
            TextBox1.Text = "补抽 " & JiangXiangNameArr(YiChouWanJiangId)

        End If

        If e.KeyCode = Keys.F6 Then

            Panel6.Visible = True
            ComboBox2.SelectedIndex = ComboBox2.FindString(JiangXiangNameArr(YiChouWanJiangId))
            NumericUpDown1.Value = 0
            TextBox2.Text = "补抽 " & JiangXiangNameArr(YiChouWanJiangId)
            T146.Checked = False
            ' SubQiJiang receives the id, not the index, stored under the same position.
            SubQiJiang(JiangXiangIdArr(YiChouWanJiangId))

        End If


        If e.KeyCode = Keys.F7 Then
            Try
                ' F7 passes YiChouWanJiang and keeps Form8 on top, while F8 passes 0 and leaves
                ' TopMost as it is; errors in either branch are swallowed.
                Form1.LChouJiangQiShu.Text = ChouJiangQiShu
                Form1.LWenOrImgStr.Text = WenOrImgStr
                Form1.LYiChouWanJiang.Text = YiChouWanJiang
                Form8.Show()
                Form8.TopMost = True
            Catch ex As Exception

            End Try

        End If

        If e.KeyCode = Keys.F8 Then
            Try
                Form1.LChouJiangQiShu.Text = ChouJiangQiShu
                Form1.LWenOrImgStr.Text = WenOrImgStr
                Form1.LYiChouWanJiang.Text = 0
                Form8.Show()
            Catch ex As Exception

            End Try

        End If

        If e.KeyCode = Keys.F1 Then

            ' F1 shows Form9 and gives it focus; this key is not tied to F2 having run.
            Form9.Show()
            Form9.Focus()

        End If


    End Sub



    ''' <summary>
    ''' Lists rows for the current ChouJiangQiShu and the given id whose q12 is '0', with one
    ''' unchecked CheckBox per row. OleDb parameters are positional, so the AddWithValue calls must
    ''' stay in the same order as the ? marks, and a Nothing value is sent as "".
    ''' </summary>
    Sub SubQiJiang(ByVal sid As String)

        Dim sqlcm As OleDbCommand
        Dim objcon As New OleDbConnection
        objcon.ConnectionString = DB_CnStr()
        objcon.Open()

        sqlcm = New OleDbCommand("select Q0,Q4,Q5,q12 from shuju where Q11=? and Q1=? and q12='0'", objcon)
        sqlcm.Parameters.AddWithValue("?", If(ChouJiangQiShu, ""))
        sqlcm.Parameters.AddWithValue("?", If(sid, ""))
        Dim j As Integer

        j = 0
        Dim reader2 As OleDbDataReader
        reader2 = sqlcm.ExecuteReader

        ' IsJXTextDispose runs on the old controls before Clear, which on its own only removes
        ' controls from the panel.
        IsJXTextDispose(Panel15.Controls)
        Panel15.Controls.Clear()

        Do While reader2.Read
            Dim NewCheckBox11 As New CheckBox
            ' The control name carries the row's Q0 after the prefix "JXq_".
            NewCheckBox11.Name = "JXq_" & reader2("Q0")
            NewCheckBox11.AutoSize = True
            NewCheckBox11.Text = Replace(reader2("Q4"), "÷≡√", "  ")
            ' The boxes stack from the top using each box's height before AutoSize takes effect;
            ' with a height of 24 the tops are 0, 27, 54 and so on.
            NewCheckBox11.Top = CInt(j * (NewCheckBox11.Height + 3))

            NewCheckBox11.Checked = False

            j = j + 1

            AddHandler NewCheckBox11.CheckedChanged, AddressOf JXq_CheckedChanged

            Panel15.Controls.Add(NewCheckBox11)

        Loop

        ' The reader is closed before its connection; the command and reader are released only by
        ' these explicit calls.
        reader2.Close()
        objcon.Close()
        objcon = Nothing

    End Sub


    ''' <summary>
    ''' Rebuilds the text from scratch: rows with Q12 &lt;&gt; '1' are grouped by Q1, Q2 and Q10,
    ''' and the groups are ordered by their largest Q0. Each group adds a header line holding Q2 in
    ''' 【】 brackets.
    ''' </summary>
    Sub JiangXiang()

        YiZhongJiangMingDanStr = ""

        Dim sqlcm As OleDbCommand
        Dim objcon As OleDbConnection
        objcon = New OleDbConnection
        objcon.ConnectionString = DB_CnStr()
        objcon.Open()

        sqlcm = New OleDbCommand("select Q1,Q2,Q10,count(*),max(Q3) from shuju where Q11=? and Q12<>'1' group by Q1,Q2,Q10 order by max(Q0) asc", objcon)
        sqlcm.Parameters.AddWithValue("?", If(ChouJiangQiShu, ""))

        Dim reader2 As OleDbDataReader
        reader2 = sqlcm.ExecuteReader


        Do While reader2.Read

            YiZhongJiangMingDanStr = YiZhongJiangMingDanStr & "【" & reader2("q2").ToString & "】" & vbCrLf
            ' MingDanTxt is given column 0 (Q1) and opens its own connection while this reader is
            ' still open, so each group opens one more connection.
            MingDanTxt(reader2(0))
        Loop
        reader2.Close()
        objcon.Close()
        objcon = Nothing


    End Sub
    ''' <summary>
    ''' Appends one line per row of the group, using the same ChouJiangQiShu and Q12 &lt;&gt; '1'
    ''' filter as JiangXiang, so the lines match the header written just before.
    ''' </summary>
    Sub MingDanTxt(ByVal JXId As String)

        Dim sqlcm As OleDbCommand

        Dim objcon As OleDbConnection
        Dim adp As OleDbDataAdapter
        Dim ds As DataSet
        objcon = New OleDbConnection
        adp = New OleDbDataAdapter
        ds = New DataSet
        objcon.ConnectionString = DB_CnStr()
        objcon.Open()

        sqlcm = New OleDbCommand("select Q4,Q5 from shuju where Q11=? and Q1=? and Q12<>'1'", objcon)
        sqlcm.Parameters.AddWithValue("?", If(ChouJiangQiShu, ""))
        sqlcm.Parameters.AddWithValue("?", If(JXId, ""))
        Dim reader2 As OleDbDataReader
        reader2 = sqlcm.ExecuteReader
        Do While reader2.Read

            ' The separator sequence in Q4 becomes two spaces, and the line ends with four spaces
            ' and a CRLF; for example, "A", the separator, then "B" gives "A  B    " followed by a
            ' line break.
            YiZhongJiangMingDanStr = YiZhongJiangMingDanStr & Replace(reader2("Q4").ToString, "÷≡√", "  ") & Space(4) & vbCrLf

        Loop

        reader2.Close()
        objcon.Close()
        objcon = Nothing


    End Sub


End Class
