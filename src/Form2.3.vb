' Fills the settings form from a single stored row when Form2 loads. Each column of the qnbase row
' whose Q0 is 1 is read through an OleDbDataReader and copied into a control, a form-level field,
' or a button image. NULL and, for most numeric and style columns, the empty string map to a fixed
' default, one column at a time. A few rules repeat throughout: a flag column is checked when it
' equals "0", or for some columns unless it equals "1"; one style string feeds both ShowColor and
' ShowFont; and an image column holds a path under the application folder that is scaled onto a
' button. isFirstPostBack is False for the whole load and becomes True only after the reader and
' connection are closed.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Media
Imports ADODB
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Management
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads, in two stages. First comes an initial step that calls ShowJX
    ''' and SetJX inside a catch-all. Then a single database read sets the controls in column order.
    ''' Nothing in the database stage is guarded as a whole. If the connection fails to open, or
    ''' CInt meets bad text, the handler ends early with the reader and connection still open and
    ''' isFirstPostBack still False.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared first and set back to True only on the last line. Every control assignment below
        ' therefore happens while isFirstPostBack reads False, and code that reads it can tell
        ' changes made by this load from later ones.
        isFirstPostBack = False
        ' Multi-line text joined with vbCrLf and stored in LianXi. It is assigned before anything
        ' that can throw, so it is set even when the rest of the load fails.
        LianXi = "技术支持QQ：10000000 " & vbCrLf & "手机/微信：13000000000、13000000001、13000000002 " & vbCrLf & "固话：000-00000000" & vbCrLf & "网站：www.lottery.example/app 网店：shop.example "
        ' ShowJX, the index change and SetJX run in that order inside one catch-all. If ListBox1
        ' has no items, setting SelectedIndex to 0 throws ArgumentOutOfRangeException, SetJX is
        ' skipped, and the load continues without any message.
        Try
            ShowJX()
            ListBox1.SelectedIndex = 0
            SetJX()
        Catch ex As Exception

        End Try
        Dim myCmd As OleDbCommand '设置命令连接
        Dim myCn As OleDbConnection '设置数据库连
        Dim myDr As OleDbDataReader '设置数据读取
        myCn = New OleDbConnection()
        ' DB_CnStr supplies the connection string. Open sits outside any Try, so a connection
        ' failure propagates out of the Load handler and no control below is filled.
        myCn.ConnectionString = DB_CnStr()
        myCn.Open()
        ' Only rows with Q0 = 1 are selected, and only the first row returned is read. If no row
        ' matches, the whole If block is skipped, every control keeps its designer value, and
        ' isFirstPostBack is still set to True at the end.
        myCmd = New OleDbCommand("select * from qnbase where Q0=1", myCn)
        ' The reader keeps myCn busy until myDr is closed at the end of the handler, so everything
        ' between here and that Close runs while the reader is open.
        myDr = myCmd.ExecuteReader()
        ' Every read below is by column name. A name that qnbase lacks makes myDr(name) throw
        ' IndexOutOfRangeException, and only the reads that sit inside their own Try blocks
        ' recover from that.
        If myDr.Read = True Then
            ' Q119 chooses between two layouts. Only the text "1" checks T119b, sets the second
            ' Label18 caption and shows TJ42, TJ43, TJ44, TJ45, Label41 and Label42. NULL or any
            ' other value, for example "0" or "2", checks T119a, sets the first caption and hides
            ' those six controls.
            If IsDBNull(myDr("Q119")) Then
                T119a.Checked = True
                Label18.Text = "中奖名单字体"
                Me.TJ42.Visible = False
                Me.Label41.Visible = False
                Me.TJ43.Visible = False
                Me.Label42.Visible = False
                Me.TJ44.Visible = False
                Me.TJ45.Visible = False
            Else
                If myDr("Q119") = "1" Then
                    T119b.Checked = True
                    Label18.Text = "照片名称字体"
                    Me.TJ42.Visible = True
                    Me.Label41.Visible = True
                    Me.TJ43.Visible = True
                    Me.Label42.Visible = True
                    Me.TJ44.Visible = True
                    Me.TJ45.Visible = True
                Else
                    T119a.Checked = True
                    Label18.Text = "中奖名单字体"
                    Me.TJ42.Visible = False
                    Me.Label41.Visible = False
                    Me.TJ43.Visible = False
                    Me.Label42.Visible = False
                    Me.TJ44.Visible = False
                    Me.TJ45.Visible = False
                End If
            End If
            ' Most flag columns follow this rule: Checked is True only when the stored value is
            ' exactly "0". NULL and every other value, such as "1" or "", leave the control
            ' unchecked. The later Q141–Q143 and Q186–Q189 blocks use the opposite test.
            If IsDBNull(myDr("Q22")) Then
                T22.Checked = False
            Else
                If myDr("Q22") = "0" Then
                    T22.Checked = True '随机显示中奖项
                Else
                    T22.Checked = False
                End If
            End If


            ' For Q13, "0" checks T13 and disables T42 and T43, and any other text unchecks T13
            ' and enables them. NULL checks T13 but leaves the Enabled state of T42 and T43 as the
            ' designer set it. A NULL row and a "0" row can therefore show different enabled
            ' states for those two controls.
            If IsDBNull(myDr("Q13")) Then
                '等比例开关
                T13.Checked = True
            Else
                If myDr("Q13") = "0" Then
                    '等比例开关
                    T13.Checked = True
                    T42.Enabled = False
                    T43.Enabled = False
                Else
                    T13.Checked = False
                    T42.Enabled = True
                    T43.Enabled = True
                End If
            End If
            ' Text columns are copied straight into Text, and NULL becomes an empty string. The
            ' assignment relies on late-bound conversion of the field value to String, so a
            ' non-text column appears as its converted string.
            If IsDBNull(myDr("Q42")) Then
                '等比例长
                T42.Text = ""
            Else
                T42.Text = myDr("Q42")
            End If
            If IsDBNull(myDr("Q43")) Then
                '设置停止时间
                T43.Text = ""
            Else
                T43.Text = myDr("Q43")
            End If
            ' Numeric settings treat NULL and "" the same way and fall back to a fixed default,
            ' 180 here. Any other text goes through CInt, which rounds, so "179.6" becomes 180.
            ' CInt throws InvalidCastException on text such as "abc", and this method does not
            ' catch that exception.
            If IsDBNull(myDr("Q15")) Then
                '窗体数量
                T15.Value = 180
            Else
                If (myDr("Q15") = "") Then
                    T15.Value = 180
                Else
                    T15.Value = CInt(myDr("Q15"))
                End If
            End If
            If IsDBNull(myDr("Q16")) Then
                '窗体描述
                T16.Text = ""
            Else
                T16.Text = myDr("Q16")
            End If
            '人员选择
            If IsDBNull(myDr("Q144")) Then
                ' Unlike the other text columns, a NULL Q144 gets a fixed non-empty default
                ' instead of an empty box. A non-NULL value is copied unchanged, even when it is
                ' empty text.
                T144.Text = "全部"
            Else
                T144.Text = myDr("Q144")
            End If
            If IsDBNull(myDr("Q20")) Then
                '窗体字体
                T20.Text = ""
            Else
                T20.Text = myDr("Q20")
            End If

            ' Style columns such as Q21 hold one string that is passed to both ShowColor and
            ' ShowFont. NULL or "" gives a fixed default instead. T21c gets Color.FromArgb(255,
            ' 255, 255, 0), which is alpha 255, red 255, green 255, blue 0, an opaque yellow. T21
            ' gets a 42-point bold 宋体 font with GDI character set 134.
            Try
                If IsDBNull(myDr("Q21")) Then
                    T21c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    T21.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                Else
                    If myDr("Q21") = "" Then
                        T21c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        T21.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                    Else
                        ' ShowColor runs before ShowFont. If ShowFont throws, T21c already has its
                        ' new colour while T21 keeps its old font. If ShowColor throws, neither
                        ' changes. The enclosing Catch discards the error in both cases.
                        T21c.BackColor = ShowColor(myDr("Q21"))
                        T21.Font = ShowFont(myDr("Q21"))
                    End If
                End If
            Catch ex As Exception

            End Try

            If IsDBNull(myDr("Q23")) Then
                T23.Text = ""
            Else
                T23.Text = myDr("Q23")
            End If
            ' Q23, Q24, Q25, Q28 and Q29 are plain text copies with NULL shown as empty. None of
            ' them is checked or converted before display.
            If IsDBNull(myDr("Q24")) Then
                T24.Text = ""
            Else
                T24.Text = myDr("Q24")
            End If
            If IsDBNull(myDr("Q25")) Then
                T25.Text = ""
            Else
                T25.Text = myDr("Q25")
            End If
            Try
                If IsDBNull(myDr("Q26")) Then
                    T26c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    T26.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                Else
                    If myDr("Q26") = "" Then
                        T26c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        T26.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                    Else
                        T26c.BackColor = ShowColor(myDr("Q26"))
                        T26.Font = ShowFont(myDr("Q26"))
                    End If
                End If
            Catch ex As Exception

            End Try
            If IsDBNull(myDr("Q28")) Then
                T28.Text = ""
            Else
                T28.Text = myDr("Q28")
            End If
            If IsDBNull(myDr("Q29")) Then
                T29.Text = ""
            Else
                T29.Text = myDr("Q29")
            End If

            ' Image columns store a path relative to the application folder, joined with a forward
            ' slash. The image is redrawn into a new Bitmap that is 2 pixels narrower and 2 pixels
            ' shorter than the button, so a 100 by 40 Button1 gets a 98 by 38 bitmap. NULL skips
            ' the block and leaves the button image unchanged.
            If IsDBNull(myDr("Q1")) Then
                '窗体背景图片
            Else
                ' Three failures land in the empty Catch, and in each case Button1 keeps its
                ' current image: a missing file, an unreadable image, or a button 2 pixels wide or
                ' less, which gives an invalid Bitmap size.
                Try
                    Dim strUpdatePicPath As String = Application.StartupPath & "/" & (myDr("Q1")) '这里最好是用相对路径用当前目录，然后直接用Application.StartupPath
                    Dim imgUpdatePic As Image = Image.FromFile(strUpdatePicPath)
                    Dim bmpUploadedImage As New Bitmap(imgUpdatePic, Button1.Width - 2, Button1.Height - 2)
                    ' The source image is disposed only after the scaled Bitmap exists. The Bitmap
                    ' is an independent copy, so Button1 keeps a valid image. Image.FromFile holds
                    ' the file open until its image is disposed, so disposing the source also
                    ' releases the file.
                    imgUpdatePic.Dispose()
                    Button1.Image = bmpUploadedImage
                Catch ex As Exception

                End Try
            End If

            If IsDBNull(myDr("Q2")) Then
                T2.Text = ""
            Else
                T2.Text = myDr("Q2")
            End If
            ' Q3 is not shown in any control. It is kept in the form-level MingDanUrl, with NULL
            ' stored as an empty string rather than left unchanged.
            If IsDBNull(myDr("Q3")) Then
                MingDanUrl = ""
            Else
                MingDanUrl = (myDr("Q3"))
            End If
            ' Q5 follows the "0"-means-checked rule for T5.
            If IsDBNull(myDr("Q5")) Then
                T5.Checked = False
            Else
                If myDr("Q5") = "0" Then
                    T5.Checked = True
                Else
                    T5.Checked = False
                End If
            End If
            ' Q6 and Q7 default to 0 for NULL or empty text. Otherwise they use CInt, which has
            ' the same uncaught failure on non-numeric text as Q15.
            If IsDBNull(myDr("Q6")) Then
                T6.Value = 0
            Else
                If myDr("Q6") = "" Then
                    T6.Value = 0
                Else
                    T6.Value = CInt(myDr("Q6"))
                End If
            End If
            If IsDBNull(myDr("Q7")) Then
                '自动保存
                T7.Value = 0
            Else
                If myDr("Q7") = "" Then
                    T7.Value = 0
                Else
                    T7.Value = CInt(myDr("Q7"))
                End If
            End If

            ' tjbhsss falls back to "q1," when Q167 is NULL or empty, so T165Sub never receives an
            ' empty string from this method.
            Dim tjbhsss As String = ""
            If IsDBNull(myDr("Q167")) Then
                tjbhsss = "q1,"
            Else
                If myDr("Q167") = "" Then
                    tjbhsss = "q1,"
                Else
                    tjbhsss = myDr("Q167")
                End If
            End If
            ' T165Sub is called before any SelectedValue is set on T165. The selection and range
            ' check below therefore run against whatever state T165Sub leaves T165 in. Moving this
            ' call after them would change what the check sees.
            T165Sub(tjbhsss)
            ' Q165 is checked against T165's item count. With 5 items the highest accepted value
            ' is 4, so a stored "3" stays selected and "7" is replaced by 0. The stored text is
            ' assigned once before the check and again after it. Only the upper bound is tested,
            ' so "-1" passes. Text that CInt cannot convert throws here without a catch.
            If IsDBNull(myDr("Q165")) Then
                T165.SelectedValue = 0
            Else
                If myDr("Q165") = "" Then
                    T165.SelectedValue = 0
                Else
                    T165.SelectedValue = myDr("Q165").ToString
                    If CInt(myDr("Q165").ToString) <= (T165.Items.Count - 1) Then
                        T165.SelectedValue = myDr("Q165").ToString
                    Else
                        T165.SelectedValue = 0
                    End If
                End If
            End If
            ' T165Int takes the final selection, and the same value goes to EditQNBase together
            ' with the column name "Q165". A stored value that was replaced by 0 above is
            ' therefore passed on as 0. This call runs while myDr is still open on myCn.
            T165Int = T165.SelectedValue
            EditQNBase("Q165", T165.SelectedValue)

            ' q163, q164 and Q145 follow the numeric rule, with 0 as the default for NULL or empty
            ' text and CInt for everything else.
            If IsDBNull(myDr("q163")) Then
                '不重复抽奖
                T163.Value = 0
            Else
                If myDr("q163") = "" Then
                    T163.Value = 0
                Else
                    T163.Value = CInt(myDr("q163"))
                End If
            End If
            If IsDBNull(myDr("q164")) Then
                '中奖最大次数
                T164.Value = 0
            Else
                If myDr("q164") = "" Then
                    T164.Value = 0
                Else
                    T164.Value = CInt(myDr("q164"))
                End If
            End If
            If IsDBNull(myDr("Q145")) Then
                '按照上次抽奖人员数
                T145.Value = 0
            Else
                If myDr("Q145") = "" Then
                    T145.Value = 0
                Else
                    T145.Value = CInt(myDr("Q145"))
                End If
            End If

            ' The music columns Q17, Q8, Q4 and Q104 go into string fields, not controls. Q4
            ' relies on late-bound conversion while the others call ToString; for text columns
            ' both give the same string.
            If IsDBNull(myDr("Q17")) Then
                '背景音乐
                Music17Str = ""
            Else
                Music17Str = myDr("Q17").ToString
            End If
            If IsDBNull(myDr("Q8")) Then
                '抽奖音乐
                Music8Str = ""
            Else
                Music8Str = myDr("Q8").ToString
            End If
            If IsDBNull(myDr("Q4")) Then
                '打开后背景音乐
                Music4Str = ""
            Else
                Music4Str = (myDr("Q4"))
            End If
            If IsDBNull(myDr("Q104")) Then
                '中奖音乐
                Music104Str = ""
            Else
                Music104Str = myDr("Q104").ToString
            End If
            ' Q57 and Q146 through Q153 all use the "0"-means-checked rule, each on the control
            ' with the same number.
            If IsDBNull(myDr("Q57")) Then
                T57.Checked = False
            Else
                If myDr("Q57") = "0" Then
                    T57.Checked = True
                Else
                    T57.Checked = False
                End If
            End If
            If IsDBNull(myDr("Q146")) Then
                T146.Checked = False
            Else
                If myDr("Q146") = "0" Then
                    T146.Checked = True
                Else
                    T146.Checked = False
                End If
            End If
            If IsDBNull(myDr("Q147")) Then
                '跳动式选择中奖
                T147.Checked = False
            Else
                If myDr("Q147") = "0" Then
                    T147.Checked = True
                Else
                    T147.Checked = False
                End If
            End If
            If IsDBNull(myDr("Q148")) Then
                '音乐不循环播放（单曲播放）
                T148.Checked = False
            Else
                If myDr("Q148") = "0" Then
                    T148.Checked = True
                Else
                    T148.Checked = False
                End If
            End If
            If IsDBNull(myDr("Q149")) Then
                T149.Checked = False
            Else
                If myDr("Q149") = "0" Then
                    T149.Checked = True
                Else
                    T149.Checked = False
                End If
            End If
            If IsDBNull(myDr("Q150")) Then
                T150.Checked = False
            Else
                If myDr("Q150") = "0" Then
                    T150.Checked = True
                Else
                    T150.Checked = False
                End If
            End If
            If IsDBNull(myDr("Q151")) Then
                T151.Checked = False
            Else
                If myDr("Q151") = "0" Then
                    T151.Checked = True
                Else
                    T151.Checked = False
                End If
            End If
            If IsDBNull(myDr("Q152")) Then
                T152.Checked = False
            Else
                If myDr("Q152") = "0" Then
                    T152.Checked = True
                Else
                    T152.Checked = False
                End If
            End If
            If IsDBNull(myDr("Q153")) Then
                T153.Checked = False
            Else
                If myDr("Q153") = "0" Then
                    T153.Checked = True
                Else
                    T153.Checked = False
                End If
            End If
            ' Q58, Q14, Q122, Q128, Q134, Q49 and Q106 repeat the Q1 image pattern on Button4,
            ' Button10, Button7, Button8, Button13, Button2 and Button12, in that order. Each
            ' bitmap is sized from its own button, and each failure is skipped silently.
            If IsDBNull(myDr("Q58")) Then
                '抽奖背景
            Else
                Try
                    ' The path is built with +. With String operands this is the same
                    ' concatenation as & in the Q1 block, giving StartupPath, a slash, then the
                    ' stored relative path.
                    Dim strUpdatePicPath As String = System.Windows.Forms.Application.StartupPath + "/" + myDr("Q58").ToString
                    Dim imgUpdatePic As Image = Image.FromFile(strUpdatePicPath)
                    Dim bmpUploadedImage As New Bitmap(imgUpdatePic, Button4.Width - 2, Button4.Height - 2)
                    imgUpdatePic.Dispose()
                    Button4.Image = bmpUploadedImage
                Catch ex As Exception

                End Try
            End If
            If IsDBNull(myDr("Q14")) Then
                '按钮背景图片
            Else
                Try
                    Dim strUpdatePicPath As String = System.Windows.Forms.Application.StartupPath + "/" + myDr("Q14").ToString
                    Dim imgUpdatePic As Image = Image.FromFile(strUpdatePicPath)
                    Dim bmpUploadedImage As New Bitmap(imgUpdatePic, Button10.Width - 2, Button10.Height - 2)
                    imgUpdatePic.Dispose()
                    Button10.Image = bmpUploadedImage
                Catch ex As Exception

                End Try
            End If
            ' Q59 to Q62 are plain text copies, with NULL shown as an empty string.
            If IsDBNull(myDr("Q59")) Then
                T59.Text = ""
            Else
                T59.Text = myDr("Q59")
            End If
            If IsDBNull(myDr("Q60")) Then
                T60.Text = ""
            Else
                T60.Text = myDr("Q60")
            End If
            If IsDBNull(myDr("Q61")) Then
                T61.Text = ""
            Else
                T61.Text = myDr("Q61")
            End If
            If IsDBNull(myDr("Q62")) Then
                T62.Text = ""
            Else
                T62.Text = (myDr("Q62"))
            End If
            ' Q121 uses the "0"-means-checked rule.
            If IsDBNull(myDr("Q121")) Then
                T121.Checked = False
            Else
                If myDr("Q121") = "0" Then
                    T121.Checked = True
                Else
                    T121.Checked = False
                End If
            End If

            If IsDBNull(myDr("Q122")) Then

            Else
                Try
                    Dim strUpdatePicPath As String = System.Windows.Forms.Application.StartupPath + "/" + myDr("Q122").ToString
                    Dim imgUpdatePic As Image = Image.FromFile(strUpdatePicPath)
                    Dim bmpUploadedImage As New Bitmap(imgUpdatePic, Button7.Width - 2, Button7.Height - 2)
                    imgUpdatePic.Dispose()
                    Button7.Image = bmpUploadedImage
                Catch ex As Exception

                End Try

            End If
            If IsDBNull(myDr("Q123")) Then
                T123.Text = ""
            Else
                T123.Text = myDr("Q123")
            End If
            If IsDBNull(myDr("Q124")) Then
                T124.Text = ""
            Else
                T124.Text = myDr("Q124")
            End If
            If IsDBNull(myDr("Q125")) Then
                T125.Text = ""
            Else
                T125.Text = myDr("Q125")
            End If
            If IsDBNull(myDr("Q126")) Then
                T126.Text = ""
            Else
                T126.Text = myDr("Q126")
            End If
            ' Q127 and, further on, Q133 use the "0"-means-checked rule on the control with the
            ' same number.
            If IsDBNull(myDr("Q127")) Then
                T127.Checked = False
            Else
                If myDr("Q127") = "0" Then
                    T127.Checked = True
                Else
                    T127.Checked = False
                End If
            End If

            If IsDBNull(myDr("Q128")) Then

            Else
                Try
                    Dim strUpdatePicPath As String = System.Windows.Forms.Application.StartupPath + "/" + myDr("Q128").ToString
                    Dim imgUpdatePic As Image = Image.FromFile(strUpdatePicPath)
                    Dim bmpUploadedImage As New Bitmap(imgUpdatePic, Button8.Width - 2, Button8.Height - 2)
                    imgUpdatePic.Dispose()
                    Button8.Image = bmpUploadedImage
                Catch ex As Exception

                End Try
            End If
            ' Q123 to Q126, Q129 to Q132 and Q135 to Q138 are all plain text copies, with NULL
            ' shown as empty. None of them is parsed here, whatever format the text holds.
            If IsDBNull(myDr("Q129")) Then
                T129.Text = ""
            Else
                T129.Text = myDr("Q129")
            End If
            If IsDBNull(myDr("Q130")) Then
                T130.Text = ""
            Else
                T130.Text = myDr("Q130")
            End If
            If IsDBNull(myDr("Q131")) Then
                T131.Text = ""
            Else
                T131.Text = myDr("Q131")
            End If
            If IsDBNull(myDr("Q132")) Then
                T132.Text = ""
            Else
                T132.Text = myDr("Q132")
            End If
            If IsDBNull(myDr("Q133")) Then
                T133.Checked = False
            Else
                If myDr("Q133") = "0" Then
                    T133.Checked = True
                Else
                    T133.Checked = False
                End If
            End If

            If IsDBNull(myDr("Q134")) Then

            Else
                Try
                    Dim strUpdatePicPath As String = System.Windows.Forms.Application.StartupPath + "/" + myDr("Q134").ToString
                    Dim imgUpdatePic As Image = Image.FromFile(strUpdatePicPath)
                    Dim bmpUploadedImage As New Bitmap(imgUpdatePic, Button13.Width - 2, Button13.Height - 2)
                    imgUpdatePic.Dispose()
                    Button13.Image = bmpUploadedImage
                Catch ex As Exception

                End Try
            End If
            If IsDBNull(myDr("Q135")) Then
                T135.Text = ""
            Else
                T135.Text = myDr("Q135")
            End If
            If IsDBNull(myDr("Q136")) Then
                T136.Text = ""
            Else
                T136.Text = myDr("Q136")
            End If
            If IsDBNull(myDr("Q137")) Then
                '配置背景图片例：1|Q1|1000|1500
                T137.Text = ""
            Else
                T137.Text = myDr("Q137")
            End If
            If IsDBNull(myDr("Q138")) Then
                T138.Text = ""
            Else
                T138.Text = myDr("Q138")
            End If
            ' Q76 uses the "0"-means-checked rule.
            If IsDBNull(myDr("Q76")) Then
                T76.Checked = False
            Else
                If myDr("Q76") = "0" Then
                    T76.Checked = True
                Else
                    T76.Checked = False
                End If
            End If
            '加载活动声音
            If IsDBNull(myDr("Q141")) Then
                ' Q141, Q142 and Q143 invert the usual rule: the control is unchecked only for
                ' exactly "1", and NULL, "0" or any other text checks it. A NULL Q141 therefore
                ' gives a checked T141, while a NULL Q22 gave an unchecked T22.
                T141.Checked = True
            Else
                If myDr("Q141") = "1" Then
                    T141.Checked = False
                Else
                    T141.Checked = True
                End If
            End If
            '加载中奖名单
            If IsDBNull(myDr("Q142")) Then
                T142.Checked = True
            Else
                If myDr("Q142") = "1" Then
                    T142.Checked = False
                Else
                    T142.Checked = True
                End If
            End If
            '加载背景音乐
            If IsDBNull(myDr("Q143")) Then
                T143.Checked = True
            Else
                If myDr("Q143") = "1" Then
                    T143.Checked = False
                Else
                    T143.Checked = True
                End If
            End If

            '隐藏签到按钮
            If IsDBNull(myDr("Q186")) Then
                ' Q186 follows the same inverted rule as Q141.
                T186.Checked = True
            Else
                If myDr("Q186") = "1" Then
                    T186.Checked = False
                Else
                    T186.Checked = True
                End If
            End If
            '隐藏导出按钮
            If IsDBNull(myDr("Q188")) Then
                T188.Checked = True
            Else
                If myDr("Q188") = "1" Then
                    T188.Checked = False
                    ' When Q188 is "1", T189 is also disabled. No branch in this method enables it
                    ' again, so for NULL or any other Q188 value T189 keeps its designer Enabled
                    ' state.
                    T189.Enabled = False
                Else
                    T188.Checked = True
                End If
            End If
            '隐藏中奖名单按钮
            If IsDBNull(myDr("Q189")) Then
                ' Q189 is read after Q188 and sets only T189's Checked, so the two columns
                ' combine. A T189 disabled above still shows Q189's check state, checked unless
                ' Q189 is "1".
                T189.Checked = True
            Else
                If myDr("Q189") = "1" Then
                    T189.Checked = False
                Else
                    T189.Checked = True
                End If
            End If

            ' Q77 follows the same style rule as Q21 on T77c and T77, including the yellow and
            ' 42-point defaults and the order of colour before font.
            Try
                If IsDBNull(myDr("Q77")) Then
                    T77c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    T77.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                Else
                    If myDr("Q77") = "" Then
                        T77c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        T77.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                    Else
                        T77c.BackColor = ShowColor(myDr("Q77"))
                        T77.Font = ShowFont(myDr("Q77"))
                    End If
                End If
            Catch ex As Exception

            End Try
            ' Q78, Q79, Q80, Q81, Q100 and Q101 are plain text copies, even where the text holds a
            ' colour or a font description. They are not passed through ShowColor or ShowFont.
            If IsDBNull(myDr("Q78")) Then
                '二维码图片
                T78.Text = ""
            Else
                T78.Text = myDr("Q78")
            End If
            If IsDBNull(myDr("Q79")) Then
                '二维码字符串 字符串
                T79.Text = ""
            Else
                T79.Text = myDr("Q79")
            End If
            If IsDBNull(myDr("Q80")) Then
                '二维码字体 字体
                T80.Text = ""
            Else
                T80.Text = myDr("Q80")
            End If
            If IsDBNull(myDr("Q81")) Then
                '二维码背景颜色 背景颜色
                T81.Text = ""
            Else
                T81.Text = myDr("Q81")
            End If
            If IsDBNull(myDr("Q100")) Then
                '返回扫描地址
                T100.Text = ""
            Else
                T100.Text = myDr("Q100")
            End If
            If IsDBNull(myDr("Q101")) Then
                '二维码访问用户ID
                T101.Text = ""
            Else
                T101.Text = myDr("Q101")
            End If
            ' Q102 defaults to 200 for NULL or empty text and otherwise uses CInt.
            If IsDBNull(myDr("Q102")) Then
                '获取二维码连接宽度
                T102.Value = 200
            Else
                If (myDr("Q102") = "") Then
                    T102.Value = 200
                Else
                    T102.Value = CInt(myDr("Q102"))
                End If
            End If

            ' Q82 uses the "0"-means-checked rule.
            If IsDBNull(myDr("Q82")) Then
                T82.Checked = False
            Else
                If myDr("Q82") = "0" Then
                    T82.Checked = True
                Else
                    T82.Checked = False
                End If
            End If
            ' Q83 follows the Q21 style rule on T83c and T83.
            Try
                If IsDBNull(myDr("Q83")) Then
                    T83c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    T83.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                Else
                    If myDr("Q83") = "" Then
                        T83c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        T83.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                    Else
                        T83c.BackColor = ShowColor(myDr("Q83"))
                        T83.Font = ShowFont(myDr("Q83"))
                    End If
                End If
            Catch ex As Exception

            End Try
            If IsDBNull(myDr("Q86")) Then
                T86.Text = ""
            Else
                T86.Text = myDr("Q86")
            End If
            If IsDBNull(myDr("Q87")) Then
                T87.Text = ""
            Else
                T87.Text = myDr("Q87")
            End If
            ' Q46 uses the "0"-means-checked rule. Q47 and Q48 after it are plain text copies.
            If IsDBNull(myDr("Q46")) Then
                T46.Checked = False
            Else
                If myDr("Q46") = "0" Then
                    T46.Checked = True
                Else
                    T46.Checked = False
                End If
            End If
            If IsDBNull(myDr("Q47")) Then
                '抽奖布局
                T47.Text = ""
            Else
                T47.Text = myDr("Q47")
            End If
            If IsDBNull(myDr("Q48")) Then
                '抽奖布局
                T48.Text = ""
            Else
                T48.Text = myDr("Q48")
            End If
            If IsDBNull(myDr("Q49")) Then
                '标题图片
            Else
                Try
                    Dim strUpdatePicPath As String = System.Windows.Forms.Application.StartupPath + "/" + myDr("Q49").ToString
                    Dim imgUpdatePic As Image = Image.FromFile(strUpdatePicPath)
                    Dim bmpUploadedImage As New Bitmap(imgUpdatePic, Button2.Width - 2, Button2.Height - 2)
                    imgUpdatePic.Dispose()
                    Button2.Image = bmpUploadedImage
                Catch ex As Exception

                End Try
            End If
            If IsDBNull(myDr("Q98")) Then
                '抽奖结果
                T98.Text = ""
            Else
                T98.Text = myDr("Q98")
            End If
            If IsDBNull(myDr("Q45")) Then
                '抽奖结果尺寸
                T45.Text = ""
            Else
                T45.Text = myDr("Q45")
            End If
            ' Q32, and later Q51, Q72, Q10, Q64, Q103, Q110, Q114 and Q183, each follow the Q21
            ' style rule on the matching c-suffixed control and the base control. Each block has
            ' its own Try, so one bad style string does not stop the others.
            Try
                If IsDBNull(myDr("Q32")) Then
                    T32c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    T32.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                Else
                    If myDr("Q32") = "" Then
                        T32c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        T32.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                    Else
                        T32c.BackColor = ShowColor(myDr("Q32"))
                        T32.Font = ShowFont(myDr("Q32"))
                    End If
                End If
            Catch ex As Exception

            End Try
            If IsDBNull(myDr("Q33")) Then
                T33.Text = ""
            Else
                T33.Text = myDr("Q33")
            End If

            ' Q27 is read here, out of numeric order, as a plain text copy.
            If IsDBNull(myDr("Q27")) Then
                T27.Text = ""
            Else
                T27.Text = myDr("Q27")
            End If


            If IsDBNull(myDr("Q50")) Then
                '设置标题提示
                T50.Text = ""
            Else
                T50.Text = myDr("Q50")
            End If
            Try
                If IsDBNull(myDr("Q51")) Then
                    '标题默认字体
                    T51c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    T51.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                Else
                    If myDr("Q51") = "" Then
                        T51c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        T51.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                    Else
                        T51c.BackColor = ShowColor(myDr("Q51"))
                        T51.Font = ShowFont(myDr("Q51"))
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Q70 and Q71 are copied into Text as plain strings. They are not turned into a colour
            ' or an image the way the style and image columns are.
            If IsDBNull(myDr("Q70")) Then
                '结束背景颜色
                T70.Text = ""
            Else
                T70.Text = myDr("Q70")
            End If
            If IsDBNull(myDr("Q71")) Then
                '结束背景图片
                T71.Text = ""
            Else
                T71.Text = myDr("Q71")
            End If
            If IsDBNull(myDr("Q67")) Then
                '结束提示
                T67.Text = ""
            Else
                T67.Text = myDr("Q67")
            End If
            Try
                If IsDBNull(myDr("Q72")) Then
                    '结束默认字体
                    T72c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    T72.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                Else
                    If myDr("Q72") = "" Then
                        T72c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        T72.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                    Else
                        T72c.BackColor = ShowColor(myDr("Q72"))
                        T72.Font = ShowFont(myDr("Q72"))
                    End If
                End If
            Catch ex As Exception

            End Try

            If IsDBNull(myDr("Q68")) Then
                '结束布局
                T68.Text = ""
            Else
                T68.Text = myDr("Q68")
            End If
            If IsDBNull(myDr("Q69")) Then
                '结束布局 内容
                T69.Text = ""
            Else
                T69.Text = myDr("Q69")
            End If
            '顶部布局
            If IsDBNull(myDr("Q9")) Then
                '顶部布局
                T9.Text = ""
            Else
                T9.Text = myDr("Q9")
            End If

            '顶部布局 字体
            Try
                If IsDBNull(myDr("Q10")) Then
                    T10c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    T10.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                Else
                    If myDr("Q10") = "" Then
                        T10c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        T10.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                    Else
                        T10c.BackColor = ShowColor(myDr("Q10"))
                        T10.Font = ShowFont(myDr("Q10"))
                    End If
                End If
            Catch ex As Exception

            End Try

            If IsDBNull(myDr("Q11")) Then
                '顶部布局 尺寸
                T11.Text = ""
            Else
                T11.Text = myDr("Q11")
            End If
            If IsDBNull(myDr("Q12")) Then
                '顶部布局 内容
                T12.Text = ""
            Else
                T12.Text = myDr("Q12")
            End If
            ' Q93, Q94 and Q63 use the "0"-means-checked rule.
            If IsDBNull(myDr("Q93")) Then
                '滚动显示历史抽奖结果
                T93.Checked = False
            Else
                If myDr("Q93") = "0" Then
                    T93.Checked = True
                Else
                    T93.Checked = False
                End If
            End If

            '锁定抽奖
            If IsDBNull(myDr("Q94")) Then
                T94.Checked = False
            Else
                If myDr("Q94") = "0" Then
                    T94.Checked = True
                Else
                    T94.Checked = False
                End If
            End If
            If IsDBNull(myDr("Q63")) Then
                T63.Checked = False
            Else
                If myDr("Q63") = "0" Then
                    T63.Checked = True
                Else
                    T63.Checked = False
                End If
            End If
            Try
                If IsDBNull(myDr("Q64")) Then
                    T64c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    T64.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                Else
                    If myDr("Q64") = "" Then
                        T64c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        T64.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                    Else
                        T64c.BackColor = ShowColor(myDr("Q64"))
                        T64.Font = ShowFont(myDr("Q64"))
                    End If
                End If
            Catch ex As Exception

            End Try

            If IsDBNull(myDr("Q65")) Then
                T65.Text = ""
            Else
                T65.Text = myDr("Q65")
            End If
            If IsDBNull(myDr("Q66")) Then
                T66.Text = ""
            Else
                T66.Text = myDr("Q66")
            End If

            If IsDBNull(myDr("Q53")) Then
                T53.Text = ""
            Else
                T53.Text = myDr("Q53")
            End If
            If IsDBNull(myDr("Q54")) Then
                T54.Text = ""
            Else
                T54.Text = myDr("Q54")
            End If
            If IsDBNull(myDr("Q55")) Then
                T55.Text = ""
            Else
                T55.Text = myDr("Q55")
            End If
            If IsDBNull(myDr("Q56")) Then
                T56.Text = ""
            Else
                T56.Text = myDr("Q56")
            End If
            ' Q52 defaults to 600 for NULL or empty text and otherwise uses CInt.
            If IsDBNull(myDr("Q52")) Then
                T52.Value = 600
            Else
                If myDr("Q52") = "" Then
                    T52.Value = 600
                Else
                    T52.Value = CInt(myDr("Q52"))
                End If
            End If
            ' JXEdit becomes True for NULL, empty text, "-1" or "-2", and False for every other
            ' value. A stored "0" or "3" therefore gives False.
            If IsDBNull(myDr("Q91")) Then
                JXEdit = True
            Else
                If myDr("Q91") = "" Then
                    JXEdit = True
                ElseIf myDr("Q91") = "-1" Then
                    JXEdit = True
                ElseIf myDr("Q91") = "-2" Then
                    JXEdit = True
                Else
                    JXEdit = False
                End If
            End If

            Try
                If IsDBNull(myDr("Q103")) Then
                    T103c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    T103.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                Else
                    If myDr("Q103") = "" Then
                        T103c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        T103.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                    Else
                        T103c.BackColor = ShowColor(myDr("Q103"))
                        T103.Font = ShowFont(myDr("Q103"))
                    End If
                End If
            Catch ex As Exception

            End Try


            ' Q105 uses the "0"-means-checked rule.
            If IsDBNull(myDr("Q105")) Then
                T105.Checked = False
            Else
                If myDr("Q105") = "0" Then
                    T105.Checked = True
                Else
                    T105.Checked = False
                End If
            End If
            If IsDBNull(myDr("Q106")) Then
                '中奖背景
            Else
                Try
                    Dim strUpdatePicPath As String = System.Windows.Forms.Application.StartupPath + "/" + myDr("Q106").ToString
                    Dim imgUpdatePic As Image = Image.FromFile(strUpdatePicPath)
                    Dim bmpUploadedImage As New Bitmap(imgUpdatePic, Button12.Width - 2, Button12.Height - 2)
                    imgUpdatePic.Dispose()
                    Button12.Image = bmpUploadedImage
                Catch ex As Exception

                End Try
            End If
            If IsDBNull(myDr("Q107")) Then
                T107.Text = ""
            Else
                T107.Text = myDr("Q107")
            End If
            ' Q108 goes into Music108Str, with NULL stored as an empty string, like the other
            ' music columns.
            If IsDBNull(myDr("Q108")) Then
                '中奖音乐
                Music108Str = ""
            Else
                Music108Str = myDr("Q108").ToString
            End If
            If IsDBNull(myDr("Q109")) Then
                T109.Text = ""
            Else
                T109.Text = myDr("Q109")
            End If
            Try
                If IsDBNull(myDr("Q110")) Then
                    T110c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    T110.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                Else
                    If myDr("Q110") = "" Then
                        T110c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        T110.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                    Else
                        T110c.BackColor = ShowColor(myDr("Q110"))
                        T110.Font = ShowFont(myDr("Q110"))
                    End If
                End If
            Catch ex As Exception

            End Try
            If IsDBNull(myDr("Q111")) Then
                T111.Text = ""
            Else
                T111.Text = myDr("Q111")
            End If
            If IsDBNull(myDr("Q112")) Then
                T112.Text = ""
            Else
                T112.Text = myDr("Q112")
            End If
            If IsDBNull(myDr("Q113")) Then
                T113.Text = ""
            Else
                T113.Text = myDr("Q113")
            End If
            Try
                If IsDBNull(myDr("Q114")) Then
                    T114c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    T114.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                Else
                    If myDr("Q114") = "" Then
                        T114c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        T114.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                    Else
                        T114c.BackColor = ShowColor(myDr("Q114"))
                        T114.Font = ShowFont(myDr("Q114"))
                    End If
                End If
            Catch ex As Exception

            End Try
            If IsDBNull(myDr("Q115")) Then
                T115.Text = ""
            Else
                T115.Text = myDr("Q115")
            End If
            If IsDBNull(myDr("Q116")) Then
                T116.Text = ""
            Else
                T116.Text = myDr("Q116")
            End If
            ' Q117 and Q118 use the "0"-means-checked rule.
            If IsDBNull(myDr("Q117")) Then
                T117.Checked = False
            Else
                If myDr("Q117") = "0" Then
                    T117.Checked = True
                Else
                    T117.Checked = False
                End If
            End If
            If IsDBNull(myDr("Q118")) Then
                T118.Checked = False
            Else
                If myDr("Q118") = "0" Then
                    T118.Checked = True
                Else
                    T118.Checked = False
                End If
            End If

            ' Q182 defaults to 0 for NULL or empty text.
            If IsDBNull(myDr("Q182")) Then
                T182.Value = 0
            Else
                If myDr("Q182") = "" Then
                    T182.Value = 0
                Else
                    T182.Value = CInt(myDr("Q182"))
                End If
            End If
            Try
                If IsDBNull(myDr("Q183")) Then
                    T183c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    T183.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                Else
                    If myDr("Q183") = "" Then
                        T183c.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                        T183.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
                    Else
                        T183c.BackColor = ShowColor(myDr("Q183"))
                        T183.Font = ShowFont(myDr("Q183"))
                    End If
                End If
            Catch ex As Exception

            End Try
            ' Q184 defaults to 1 rather than 0 for NULL or empty text.
            If IsDBNull(myDr("Q184")) Then
                T184.Value = 1
            Else
                If (myDr("Q184") = "") Then
                    T184.Value = 1
                Else
                    T184.Value = CInt(myDr("Q184"))
                End If
            End If

            ' Q185 uses the "0"-means-checked rule.
            If IsDBNull(myDr("Q185")) Then
                T185.Checked = False
            Else
                If myDr("Q185") = "0" Then
                    T185.Checked = True
                Else
                    T185.Checked = False
                End If
            End If
            ' Q166 holds the dialog's custom colours as comma-separated numbers. A NULL Q166 makes
            ' Split throw, and a string with fewer than 16 parts, such as "1,2,3", makes indexing
            ' throw IndexOutOfRangeException. Both are caught and ColorDialog1 keeps its existing
            ' colours. Parts after the sixteenth are ignored.
            Try
                Dim sstrArrSlaveInfo() As Object
                sstrArrSlaveInfo = Split(myDr("q166"), ",")
                ' The first 16 parts are passed through Val in order. Val gives 0 for text that
                ' does not start with a number, so "abc" becomes 0 rather than failing. Each
                ' Double result is narrowed to Integer to fill the array.
                ColorDialog1.CustomColors = New Integer() {Val(sstrArrSlaveInfo(0)), Val(sstrArrSlaveInfo(1)), Val(sstrArrSlaveInfo(2)), Val(sstrArrSlaveInfo(3)), Val(sstrArrSlaveInfo(4)), Val(sstrArrSlaveInfo(5)), Val(sstrArrSlaveInfo(6)), Val(sstrArrSlaveInfo(7)), Val(sstrArrSlaveInfo(8)), Val(sstrArrSlaveInfo(9)), Val(sstrArrSlaveInfo(10)), Val(sstrArrSlaveInfo(11)), Val(sstrArrSlaveInfo(12)), Val(sstrArrSlaveInfo(13)), Val(sstrArrSlaveInfo(14)), Val(sstrArrSlaveInfo(15))}
            Catch ex As Exception
            End Try
        End If
        '关闭数据库连接
        myDr.Close()
        ' The reader is closed before the connection it uses. Neither close sits in a Finally
        ' block, so both run only when nothing above threw.
        myCn.Close()
        myCn = Nothing
        ' isFirstPostBack becomes True only after the reader and connection are closed, marking
        ' the load as complete.
        isFirstPostBack = True
    End Sub

End Class
