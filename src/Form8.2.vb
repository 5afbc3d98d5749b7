' Sets up the draw display window when it loads, using one settings row. The qnbase row whose Q0
' is 1 is read once, and its Q columns feed shared fields (column lists, colours, scrolling and
' numbering flags), the timer interval, the window mode and size, the background image and music,
' and the text, style, visibility and position of the labels, logo and panels. Most columns follow
' one pattern: NULL or empty falls back to a fixed default, flag columns are compared against "0"
' or "1", and style strings go through ShowColor and ShowFont. Positions are worked out after
' sizes, fonts and text, because each default Left centres a control from the form's and the
' control's current Width. The draw period and mode then come from labels on Form1. Only when a
' period is present does setup run MaxJiangXiang, settle YiChouWanJiang and call JiangXiang; a
' failure there, or a missing period, shows a message and closes the form.
Imports System.Security
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports System.Management
Imports System.Net.Sockets
Imports System.Media
Imports ADODB
Partial Public Class Form8
    Inherits System.Windows.Forms.Form

    Private Sub Form8_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call zidingyiyanse()

        Dim acmd As OleDbCommand

        Dim acn As New OleDbConnection

        acn.ConnectionString = DB_CnStr()

        ' The connection is opened before the Try, so if Open fails the exception leaves Load
        ' before any setting is applied. Once inside the Try, the Finally closes the reader and
        ' the connection on every path.
        acn.Open()

        Dim A As OleDbDataReader = Nothing
        Try
        ' Only the first row with Q0 = 1 is used. If no row matches, A.Read is False, every field
        ' keeps its earlier value, and execution goes straight to the period check after the
        ' Finally.
        acmd = New OleDbCommand("select * from qnbase where Q0=1", acn)

        A = acmd.ExecuteReader()

        If A.Read Then

            ' Q119 picks text or picture mode: only "1" gives picture mode (WenOrImg False), and
            ' NULL or any other value gives text mode. The value is overwritten further down from
            ' Form1.LWenOrImgStr unless that block throws first.
            If IsDBNull(A("Q119")) = True Then
                WenOrImg = True
            Else
                If A("Q119") = "1" Then
                    WenOrImg = False
                Else
                    WenOrImg = True
                End If
            End If

            ' Q167 is a comma-terminated field list; NULL or empty falls back to "q1,".
            If IsDBNull(A("Q167")) = True Then
                zdStr = "q1,"
            Else
                If A("Q167") = "" Then
                    zdStr = "q1,"
                Else
                    zdStr = A("Q167")
                End If

            End If

            If IsDBNull(A("Q140")) = True Then
                MaxLenJiangStr = ""
            Else
                If A("Q140") = "" Then
                    MaxLenJiangStr = ""
                Else
                    MaxLenJiangStr = A("Q140")
                End If

            End If

            ' Drops the last character, the trailing comma, before splitting. So "q1," gives
            ' {"q1"} and "q1,q2," gives {"q1","q2"}.
            zdArr = Split(Microsoft.VisualBasic.Left(zdStr, Len(zdStr) - 1), ",")
            ' Q140 is split as it stands, with no trimming, so "5,3" gives {"5","3"}.
            JXMaxArr = Split(MaxLenJiangStr, ",")

            ' NULL or empty gives 0; otherwise the column value is assigned directly.
            If IsDBNull(A("Q163")) = True Then
                DuoLieJianJu = 0
            Else
                If A("Q163") = "" Then
                    DuoLieJianJu = 0
                Else
                    DuoLieJianJu = A("Q163")
                End If

            End If

            ' Q164, Q169 and Q172 share one rule: only "0" gives 0, and NULL or anything else
            ' gives 1.
            If IsDBNull(A("Q164")) = True Then
                ST164 = 1
            Else
                If A("Q164") = "0" Then
                    ST164 = 0
                Else
                    ST164 = 1
                End If

            End If

            ' Q168 holds a packed ARGB integer as text. NULL turns into "" through ToString, and
            ' CInt throws on that or on any non-numeric text; the empty Catch then leaves ST168 at
            ' its earlier value. Q170 and Q173 below work the same way.
            Try
                ST168 = Color.FromArgb(CInt(A("Q168").ToString))
            Catch ex As Exception
            End Try

            If IsDBNull(A("Q169")) = True Then
                ST169 = 1
            Else
                If A("Q169") = "0" Then
                    ST169 = 0
                Else
                    ST169 = 1
                End If

            End If

            Try
                ST170 = Color.FromArgb(CInt(A("Q170").ToString))
            Catch ex As Exception

            End Try

            If IsDBNull(A("Q172")) = True Then
                ST172 = 1
            Else
                If A("Q172") = "0" Then
                    ST172 = 0
                Else
                    ST172 = 1
                End If

            End If

            Try
                ST173 = Color.FromArgb(CInt(A("Q173").ToString))
            Catch ex As Exception

            End Try

            ' Q174 and Q175 default to 20 and 10 when NULL or empty.
            If IsDBNull(A("Q174")) = True Then
                ST174 = 20
            Else
                If A("Q174") = "" Then
                    ST174 = 20
                Else
                    ST174 = A("Q174")
                End If

            End If

            If IsDBNull(A("Q175")) = True Then
                ST175 = 10
            Else
                If A("Q175") = "" Then
                    ST175 = 10
                Else
                    ST175 = A("Q175")
                End If

            End If

            If IsDBNull(A("Q171")) = True Then
                ST171 = ""
            Else
                If A("Q171") = "" Then
                    ST171 = ""
                Else
                    ST171 = A("Q171")
                End If

            End If

            ' Split the same way as JXMaxArr, with no trailing-comma trimming.
            JXMaxTitArr = Split(ST171, ",")

            ' Q176 and Q180 are inverted flags: "0" means True, and NULL or any other value means
            ' False.
            If IsDBNull(A("Q176")) = True Then
                xhBool = False

            Else
                If A("Q176") = "0" Then
                    xhBool = True
                Else
                    xhBool = False
                End If

            End If

            If IsDBNull(A("Q177")) = True Then
                xhQStr = ""
            Else
                If A("Q177") = "" Then
                    xhQStr = ""
                Else
                    xhQStr = A("Q177")
                End If

            End If

            If IsDBNull(A("Q178")) = True Then
                xhHStr = ""
            Else
                If A("Q178") = "" Then
                    xhHStr = ""
                Else
                    xhHStr = A("Q178")
                End If

            End If

            If IsDBNull(A("Q179")) = True Then
                xhFormat = 1
            Else
                If A("Q179") = "" Then
                    xhFormat = 1
                Else
                    xhFormat = A("Q179")
                End If

            End If

            If IsDBNull(A("Q180")) = True Then
                xhCZBool = False

            Else
                If A("Q180") = "0" Then
                    xhCZBool = True
                Else
                    xhCZBool = False
                End If

            End If

            ' Q187 runs the other way round: "0" gives False, and NULL or anything else gives
            ' True.
            If IsDBNull(A("Q187")) = True Then
                LBool = True
            Else
                If A("Q187") = "0" Then
                    LBool = False
                Else
                    LBool = True
                End If

            End If

            If IsDBNull(A("Q181")) = True Then
                xhInt = 0
            Else
                If A("Q181") = "" Then
                    xhInt = 0
                Else
                    xhInt = A("Q181")
                End If

            End If

            If IsDBNull(A("q165")) = True Then
                YinCangHaoMaWeiLie = 0
            Else
                If A("q165") = "" Then
                    YinCangHaoMaWeiLie = 0
                Else
                    YinCangHaoMaWeiLie = A("Q165").ToString

                End If

            End If

            ' Q52 sets Timer1's interval in milliseconds, defaulting to 90. Timer1 is disabled
            ' further down when scrolling is turned off.
            If IsDBNull(A("Q52")) = True Then
                Timer1.Interval = 90
            Else
                If A("Q52") = "" Then
                    Timer1.Interval = 90
                Else
                    Timer1.Interval = A("Q52")
                End If

            End If

            Try
                ' Form1.ComboBox1 chooses the display. "当前屏幕" (current screen) or empty leaves the
                ' position alone, "主屏幕" (main screen) centres the form on the first entry of
                ' Screen.AllScreens, and any other text is read for a screen index. Any error,
                ' such as an index past the end of AllScreens, is absorbed by the Catch and the
                ' form stays where it was.
                If Form1.ComboBox1.Text = "当前屏幕" Or Form1.ComboBox1.Text = "" Then
                    '当前屏幕
                ElseIf Form1.ComboBox1.Text = "主屏幕" Then
                    ' Centres using only the first screen's Width and Height, without adding its
                    ' Bounds.Left or Top. A 1920-wide screen and an 800-wide form give Left = 560.
                    Me.Left = (Screen.AllScreens(0).Bounds.Width - Me.Width) / 2
                    Me.Top = (Screen.AllScreens(0).Bounds.Height - Me.Height) / 2
                Else
                    Dim ii As Integer
                    ' Takes only the second character as the index, so only indexes 0 to 9 can be
                    ' reached. Text such as "X2..." selects Screen.AllScreens(2); a non-digit or
                    ' missing character fails the Integer conversion.
                    ii = Mid(Form1.ComboBox1.Text, 2, 1)

                    ' Manual start position makes the form use the Left and Top set on the next
                    ' lines.
                    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
                    ' Adds the chosen screen's own Left and Top so the form is centred on that
                    ' monitor in virtual-desktop coordinates. For example, a screen at Left 1920
                    ' that is 1280 wide, with an 800-wide form, gives 1920 + 240 = 2160.
                    Me.Left = Screen.AllScreens(ii).Bounds.Left + (Screen.AllScreens(ii).Bounds.Width - Me.Width) / 2
                    Me.Top = Screen.AllScreens(ii).Bounds.Top + (Screen.AllScreens(ii).Bounds.Height - Me.Height) / 2

                    ' Normal state keeps the computed position; the Q46 block below can still
                    ' switch the form to Maximized.
                    Me.WindowState = FormWindowState.Normal

                End If
            Catch ex As Exception

            End Try

            ' Q46 chooses full screen or a window. NULL or "0" removes the title-bar buttons and
            ' maximises the form. Any other value gives a window titled with Q45 and sized from
            ' Q47 by Q48, which are 800 by 600 when NULL or empty.
            If IsDBNull(A("Q46")) = True Then

                Me.MinimizeBox = False
                Me.MaximizeBox = False
                Me.ControlBox = False

                WindowState = FormWindowState.Maximized
            Else

                If A("Q46") = "0" Then
                    Me.MinimizeBox = False
                    Me.MaximizeBox = False
                    Me.ControlBox = False
                    WindowState = FormWindowState.Maximized
                Else
                    Me.MinimizeBox = True
                    Me.MaximizeBox = False
                    Me.ControlBox = True
                    Me.Text = A("Q45").ToString


                    If IsDBNull(A("Q47")) = True Then
                        Me.Width = "800"
                    Else
                        If A("Q47") = "" Then
                            Me.Width = "800"
                        Else
                            Me.Width = A("Q47")
                        End If

                    End If

                    If IsDBNull(A("Q48")) = True Then
                        Me.Height = "600"
                    Else
                        If A("Q48") = "" Then
                            Me.Height = "600"
                        Else
                            Me.Height = A("Q48")
                        End If

                    End If

                    WindowState = FormWindowState.Normal
                End If

            End If


            ' Q49 names a background image relative to the application folder. The loaded image is
            ' copied into a new Bitmap and the original is disposed, so Image.FromFile does not
            ' keep the file open. A NULL, empty or missing name ends in an exception that the
            ' empty Catch absorbs, leaving the current background.
            Try
                If IsDBNull(A("Q49")) = True Then
                    Me.BackgroundImage = Image.FromFile("")

                Else
                    If A("Q49") = "" Then
                        Me.BackgroundImage = Image.FromFile("")

                    Else

                        Dim img As Image = Image.FromFile(Application.StartupPath & "/" & A("Q49"))

                        Dim img2 As New Bitmap(img)

                        img.Dispose()
                        Me.BackgroundImage = img2

                    End If

                End If
            Catch ex As Exception

            End Try

            ' Q98 maps the layout names 自适应 (fit), 平铺 (tile), 拉伸 (stretch), 居中 (centre) and 正常
            ' (normal) to Zoom, Tile, Stretch, Center and None. NULL or any other text gives
            ' Stretch.
            If IsDBNull(A("Q98")) = True Then
                Me.BackgroundImageLayout = ImageLayout.Stretch
            Else
                If A("Q98") = "自适应" Then
                    Me.BackgroundImageLayout = ImageLayout.Zoom
                ElseIf A("Q98") = "平铺" Then
                    Me.BackgroundImageLayout = ImageLayout.Tile
                ElseIf A("Q98") = "拉伸" Then
                    Me.BackgroundImageLayout = ImageLayout.Stretch
                ElseIf A("Q98") = "居中" Then
                    Me.BackgroundImageLayout = ImageLayout.Center
                ElseIf A("Q98") = "正常" Then
                    Me.BackgroundImageLayout = ImageLayout.None
                Else
                    Me.BackgroundImageLayout = ImageLayout.Stretch
                End If

            End If

            Dim strMusic As String

            ' NULL is passed on as an empty string.
            If IsDBNull(A("Q104")) = True Then
                strMusic = ""
            Else
                strMusic = A("Q104").ToString
            End If

            ' Q118 "0" selects PlayMidiFileLoop; NULL or any other value selects PlayMidiFile.
            If IsDBNull(A("Q118")) = True Then
                Call PlayMidiFile(strMusic)
            Else
                If A("Q118") = "0" Then
                    Call PlayMidiFileLoop(strMusic)
                Else
                    Call PlayMidiFile(strMusic)
                End If
            End If

            ' The title label's text comes from Q45, the same column used as the window caption in
            ' windowed mode.
            If IsDBNull(A("Q45")) = True Then
                Me.L45.Text = ""
            Else
                Me.L45.Text = A("Q45")
            End If


            ' The style columns (Q32 here, then Q51, Q64, Q72, Q10 and Q103 below) share one rule.
            ' NULL or empty gives colour -256 with bold 42 pt 宋体 and GDI character set 134.
            ' Otherwise ShowColor and ShowFont both read the same style string. An exception skips
            ' the remaining assignments in that Try.
            Try
                If IsDBNull(A("Q32")) = True Then
                    Me.L45.ForeColor = Color.FromArgb(-256)
                    Me.L45.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))

                Else

                    If A("Q32") = "" Then
                        Me.L45.ForeColor = Color.FromArgb(-256)
                        Me.L45.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
                    Else

                        Me.L45.ForeColor = ShowColor(A("Q32"))
                        Me.L45.Font = ShowFont(A("Q32"))

                    End If

                End If

            Catch ex As Exception

            End Try

            ' Visibility flags Q150 to Q153, and Q127 and Q63 below, show their control only when
            ' the column is "0"; NULL or any other value hides it.
            If IsDBNull(A("Q150")) = True Then
                L45.Visible = False
            Else
                If A("Q150") = "0" Then
                    L45.Visible = True
                Else
                    L45.Visible = False
                End If

            End If

            If IsDBNull(A("Q151")) = True Then
                L50.Visible = False
            Else
                If A("Q151") = "0" Then
                    L50.Visible = True
                Else
                    L50.Visible = False
                End If

            End If

            If IsDBNull(A("Q152")) = True Then
                L67.Visible = False
            Else
                If A("Q152") = "0" Then
                    L67.Visible = True
                Else
                    L67.Visible = False
                End If

            End If


            If IsDBNull(A("Q153")) = True Then
                L9.Visible = False
            Else
                If A("Q153") = "0" Then
                    L9.Visible = True
                Else
                    L9.Visible = False
                End If

            End If


            ' Top defaults to 30 when NULL or empty.
            If IsDBNull(A("Q33")) = True Then
                L45.Top = 30
            Else

                If A("Q33") = "" Then
                    L45.Top = 30
                Else
                    L45.Top = A("Q33")

                End If

            End If

            ' The default Left centres the label on the form. It uses the form Width set by the
            ' Q46 block and the label Width after its text and font were applied, so those steps
            ' must stay above this one. For example, a form of 800 and a label of 300 give 250.
            If IsDBNull(A("Q27")) = True Then
                L45.Left = (Me.Width - L45.Width) / 2
            Else
                If A("Q27") = "" Then
                    L45.Left = (Me.Width - L45.Width) / 2
                Else
                    L45.Left = A("Q27")

                End If

            End If

            If IsDBNull(A("Q127")) = True Then
                PLogo.Visible = False
            Else
                If A("Q127") = "0" Then
                    PLogo.Visible = True
                Else
                    PLogo.Visible = False
                End If

            End If

            ' Loaded the same way as the background: copied into a Bitmap so the file is released,
            ' with any failure leaving the current logo image.
            Try
                If IsDBNull(A("Q128")) = True Then
                    PLogo.BackgroundImage = Image.FromFile("")

                Else
                    If A("Q128") = "" Then
                        PLogo.BackgroundImage = Image.FromFile("")

                    Else

                        Dim img As Image = Image.FromFile(Application.StartupPath & "/" & A("Q128"))

                        Dim img2 As New Bitmap(img)

                        img.Dispose()
                        PLogo.BackgroundImage = img2

                    End If

                End If
            Catch ex As Exception

            End Try

            ' Logo size defaults to 200 by 80. It must be set before the centred Left below, which
            ' subtracts PLogo.Width.
            If IsDBNull(A("Q129")) = True Then
                PLogo.Width = "200"
            Else

                If A("Q129") = "" Then
                    PLogo.Width = "200"
                Else
                    PLogo.Width = A("Q129")

                End If

            End If


            If IsDBNull(A("Q130")) = True Then
                PLogo.Height = "80"
            Else

                If A("Q130") = "" Then
                    PLogo.Height = "80"
                Else
                    PLogo.Height = A("Q130")

                End If

            End If

            ' Logo Top defaults to 100.
            If IsDBNull(A("Q131")) = True Then
                PLogo.Top = 100
            Else

                If A("Q131") = "" Then
                    PLogo.Top = 100
                Else
                    PLogo.Top = A("Q131")

                End If

            End If


            ' Centring example: a form of 800 and a logo of 200 give Left 300.
            If IsDBNull(A("Q132")) = True Then
                PLogo.Left = (Me.Width - PLogo.Width) / 2
            Else
                If A("Q132") = "" Then
                    PLogo.Left = (Me.Width - PLogo.Width) / 2
                Else
                    PLogo.Left = A("Q132")

                End If

            End If

            If IsDBNull(A("Q50")) = True Then
                Me.L50.Text = ""
            Else
                Me.L50.Text = A("Q50")
            End If

            Try
                If IsDBNull(A("Q51")) = True Then
                    Me.L50.ForeColor = Color.FromArgb(-256)
                    Me.L50.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))

                Else
                    If A("Q51") = "" Then
                        Me.L50.ForeColor = Color.FromArgb(-256)
                        Me.L50.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))

                    Else

                        Me.L50.ForeColor = ShowColor(A("Q51"))
                        Me.L50.Font = ShowFont(A("Q51"))

                    End If

                End If

            Catch ex As Exception

            End Try

            ' Top defaults to 96; the Left below centres L50 the same way as L45.
            If IsDBNull(A("Q70")) = True Then
                Me.L50.Top = 96
            Else

                If A("Q70") = "" Then
                    Me.L50.Top = 96
                Else
                    Me.L50.Top = A("Q70")

                End If

            End If


            If IsDBNull(A("Q71")) = True Then
                Me.L50.Left = (Me.Width - Me.L50.Width) / 2
            Else
                If A("Q71") = "" Then
                    Me.L50.Left = (Me.Width - Me.L50.Width) / 2
                Else
                    Me.L50.Left = A("Q71")
                End If

            End If


            ' The draw period and mode come from Form1's labels, not the database, so Form1 must
            ' have filled them before this form loads.
            Try

                ' An empty period stops setup with a message asking for a new query. Exit Sub
                ' still passes through the outer Finally, so the reader and connection are closed.
                If Form1.LChouJiangQiShu.Text = "" Then

                    MsgBox("抽奖期数有误，请重新查询")
                    Me.Close()
                    Exit Sub
                Else
                    ChouJiangQiShu = Form1.LChouJiangQiShu.Text
                End If


                WenOrImgStr = Form1.LWenOrImgStr.Text


                ' Overwrites the mode read from Q119: "图片抽奖" (picture draw) gives picture mode,
                ' and any other label text gives text mode.
                If WenOrImgStr = "图片抽奖" Then
                    WenOrImg = False
                Else
                    WenOrImg = True
                End If


                ' Empty or "0" gives 0. Other text is converted on assignment, and a failed
                ' conversion is absorbed by the Catch, leaving YiChouWanJiang unchanged.
                If Form1.LYiChouWanJiang.Text = "" Or Form1.LYiChouWanJiang.Text = "0" Then
                    YiChouWanJiang = 0
                Else
                    YiChouWanJiang = Form1.LYiChouWanJiang.Text
                End If


            Catch ex As Exception

            End Try


            If IsDBNull(A("Q63")) = True Then
                LDate.Visible = False
            Else
                If A("Q63") = "0" Then
                    LDate.Visible = True
                Else
                    LDate.Visible = False
                End If

            End If




            Dim Mydate As String
            Dim strDate As Date
            Mydate = ChouJiangQiShu

            ' DateValue parses the period text as a date. No Catch surrounds this step, so text
            ' that is not a date throws out of Load after the Finally closes the reader and
            ' connection.
            strDate = DateValue(Mydate)


            ' The label shows the date as yyyy-MM-dd, while the tooltip keeps the period text
            ' exactly as Form1 supplied it.
            LDate.Text = Format(strDate, "yyyy-MM-dd")

            ToolTip1.SetToolTip(LDate, ChouJiangQiShu)


            Try
                If IsDBNull(A("Q64")) = True Then
                    Me.LDate.ForeColor = Color.FromArgb(-256)
                    Me.LDate.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))

                Else

                    If A("Q64") = "" Then
                        Me.LDate.ForeColor = Color.FromArgb(-256)
                        Me.LDate.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
                    Else

                        Me.LDate.ForeColor = ShowColor(A("Q64"))
                        Me.LDate.Font = ShowFont(A("Q64"))

                    End If

                End If

            Catch ex As Exception

            End Try


            If IsDBNull(A("Q67")) = True Then
                Me.L67.Text = ""
            Else
                Me.L67.Text = A("Q67")
            End If

            Try
                If IsDBNull(A("Q72")) = True Then
                    Me.L67.ForeColor = Color.FromArgb(-256)
                    Me.L67.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))

                Else
                    If A("Q72") = "" Then
                        Me.L67.ForeColor = Color.FromArgb(-256)
                        Me.L67.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))

                    Else

                        Me.L67.ForeColor = ShowColor(A("Q72"))
                        Me.L67.Font = ShowFont(A("Q72"))

                    End If

                End If

            Catch ex As Exception

            End Try

            ' L67 and LDate share a default Top of 140, which puts them on one line and triggers
            ' the paired centring below.
            If IsDBNull(A("Q68")) = True Then
                Me.L67.Top = 140
            Else

                If A("Q68") = "" Then
                    Me.L67.Top = 140
                Else
                    Me.L67.Top = A("Q68")

                End If

            End If

            If IsDBNull(A("Q65")) = True Then
                Me.LDate.Top = 140
            Else

                If A("Q65") = "" Then
                    Me.LDate.Top = 140
                Else
                    Me.LDate.Top = A("Q65")

                End If

            End If


            ' When both labels share a Top and Q69 is NULL or empty, L67 and LDate are centred as
            ' a pair with a 10-pixel gap, LDate on the left. With a form of 800, LDate 180 and L67
            ' 200, the pair starts at (800 - 200 - 180 - 10) / 2 = 205, so L67.Left = 205 + 180 +
            ' 10 = 395.
            If IsDBNull(A("Q69")) = True Then

                If Me.L67.Top = Me.LDate.Top Then
                    Me.L67.Left = (Me.Width - Me.L67.Width - Me.LDate.Width - 10) / 2 + Me.LDate.Width + 10
                Else
                    Me.L67.Left = (Me.Width - Me.L67.Width) / 2
                End If

            Else
                If A("Q69") = "" Then
                    If Me.L67.Top = Me.LDate.Top Then
                        Me.L67.Left = (Me.Width - Me.L67.Width - Me.LDate.Width - 10) / 2 + Me.LDate.Width + 10
                    Else
                        Me.L67.Left = (Me.Width - Me.L67.Width) / 2
                    End If

                Else
                    Me.L67.Left = A("Q69")

                End If

            End If

            ' Uses the same pair formula, so with the example widths LDate lands at 205. If only
            ' one of Q66 and Q69 is set, the other label still assumes the paired layout.
            If IsDBNull(A("Q66")) = True Then

                If Me.L67.Top = Me.LDate.Top Then
                    Me.LDate.Left = (Me.Width - Me.L67.Width - Me.LDate.Width - 10) / 2
                Else
                    Me.LDate.Left = (Me.Width - Me.LDate.Width) / 2
                End If

            Else
                If A("Q66") = "" Then
                    If Me.L67.Top = Me.LDate.Top Then
                        Me.LDate.Left = (Me.Width - Me.L67.Width - Me.LDate.Width - 10) / 2
                    Else
                        Me.LDate.Left = (Me.Width - Me.LDate.Width) / 2
                    End If

                Else
                    Me.LDate.Left = A("Q66")

                End If

            End If

            If IsDBNull(A("Q9")) = True Then
                Me.L9.Text = ""
            Else
                Me.L9.Text = A("Q9")
            End If

            Try
                If IsDBNull(A("Q10")) = True Then
                    Me.L9.ForeColor = Color.FromArgb(-256)
                    Me.L9.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))

                Else
                    If A("Q10") = "" Then
                        Me.L9.ForeColor = Color.FromArgb(-256)
                        Me.L9.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))

                    Else

                        Me.L9.ForeColor = ShowColor(A("Q10"))
                        Me.L9.Font = ShowFont(A("Q10"))

                    End If

                End If

            Catch ex As Exception

            End Try

            ' L9's Top defaults to 180, with the Left below centred like the other labels.
            If IsDBNull(A("Q11")) = True Then
                Me.L9.Top = 180
            Else

                If A("Q11") = "" Then
                    Me.L9.Top = 180
                Else
                    Me.L9.Top = A("Q11")

                End If

            End If


            If IsDBNull(A("Q12")) = True Then
                Me.L9.Left = (Me.Width - Me.L9.Width) / 2
            Else
                If A("Q12") = "" Then
                    Me.L9.Left = (Me.Width - Me.L9.Width) / 2
                Else
                    Me.L9.Left = A("Q12")

                End If

            End If


            ' Q5 "0" turns YinCangHaoMaWei on. Q6 and Q7 give its start and end values, each 0
            ' when NULL or empty.
            If IsDBNull(A("Q5")) = True Then
                YinCangHaoMaWei = False
            Else
                If A("Q5") = "0" Then
                    YinCangHaoMaWei = True
                Else
                    YinCangHaoMaWei = False
                End If
            End If


            If IsDBNull(A("Q6")) = True Then
                YinCangHaoMaWeiSart = 0
            Else
                If A("Q6") = "" Then
                    YinCangHaoMaWeiSart = 0
                Else
                    YinCangHaoMaWeiSart = A("Q6")
                End If

            End If

            If IsDBNull(A("Q7")) = True Then
                YinCangHaoMaWeiEnd = 0
            Else
                If A("Q7") = "" Then
                    YinCangHaoMaWeiEnd = 0
                Else
                    YinCangHaoMaWeiEnd = A("Q7")
                End If

            End If




            ' Panel2 defaults to the form's full width.
            If IsDBNull(A("Q53")) = True Then
                Panel2.Width = Me.Width
            Else
                If A("Q53") = "" Then
                    Panel2.Width = Me.Width
                Else

                    Panel2.Width = A("Q53")
                End If
            End If


            ' The default height fills the form below L9, minus a 10-pixel margin. A form height
            ' of 600, L9.Top 180 and L9.Height 40 give 370, so L9 must be placed before this step.
            If IsDBNull(A("Q54")) = True Then
                Panel2.Height = Me.Height - L9.Top - L9.Height - 10
            Else
                If A("Q54") = "" Then
                    Panel2.Height = Me.Height - L9.Top - L9.Height - 10
                Else

                    Panel2.Height = A("Q54")
                End If
            End If


            ' Panel2's Top defaults to 222; the Left below centres it on the form.
            If IsDBNull(A("Q55")) = True Then
                Panel2.Top = 222
            Else
                If A("Q55") = "" Then
                    Panel2.Top = 222

                Else
                    Panel2.Top = A("Q55")
                End If


            End If

            If IsDBNull(A("Q56")) = True Then
                Panel2.Left = (Me.Width - Me.Panel2.Width) / 2
            Else
                If A("Q56") = "" Then
                    Panel2.Left = (Me.Width - Me.Panel2.Width) / 2

                Else
                    Panel2.Left = A("Q56")
                End If

            End If

            ' Panel1 takes Panel2's width and position but starts with height 0.
            Panel1.Width = Me.Panel2.Width
            Panel1.Height = 0
            Panel1.Top = Me.Panel2.Top
            Panel1.Left = Me.Panel2.Left


            ' Q103 styles LPaoMaDeng and also sets the shared ImgColor and ImgFont from the same
            ' string, so the label and any code using ImgColor and ImgFont share one style.
            Try

                If IsDBNull(A("Q103")) = True Then


                    LPaoMaDeng.ForeColor = Color.FromArgb(-256)
                    ImgColor = Color.FromArgb(-256)
                    ImgFont = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
                    LPaoMaDeng.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
                Else


                    If A("Q103") = "" Then


                        LPaoMaDeng.ForeColor = Color.FromArgb(-256)
                        ImgColor = Color.FromArgb(-256)
                        ImgFont = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
                        LPaoMaDeng.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, CType(134, Byte))
                    Else

                        LPaoMaDeng.ForeColor = ShowColor(A("Q103"))

                        ImgColor = ShowColor(A("Q103"))

                        ImgFont = ShowFont(A("Q103"))

                        LPaoMaDeng.Font = ShowFont(A("Q103"))

                    End If

                End If

            Catch ex As Exception

            End Try

            ' Q142, Q143, Q186, Q188 and Q189 use the opposite rule to the visibility flags: only
            ' "1" gives False, and NULL or any other value gives True.
            If IsDBNull(A("Q142")) = True Then
                GunDongBool = True
            Else
                If A("Q142") = "1" Then
                    GunDongBool = False
                Else
                    GunDongBool = True
                End If

            End If
            If IsDBNull(A("Q143")) = True Then
                AnJiangXiangLieXianShiBool = True
            Else
                If A("Q143") = "1" Then
                    AnJiangXiangLieXianShiBool = False
                Else
                    AnJiangXiangLieXianShiBool = True
                End If

            End If
            If IsDBNull(A("Q186")) = True Then
                AnKJSXBool = True
            Else
                If A("Q186") = "1" Then
                    AnKJSXBool = False
                Else
                    AnKJSXBool = True
                End If

            End If

            If IsDBNull(A("Q188")) = True Then
                JGJingZhiBool = True
            Else
                If A("Q188") = "1" Then
                    JGJingZhiBool = False
                Else
                    JGJingZhiBool = True
                End If

            End If

            If IsDBNull(A("Q189")) = True Then
                JGZhuGeXianShiBool = True
            Else
                If A("Q189") = "1" Then
                    JGZhuGeXianShiBool = False
                Else
                    JGZhuGeXianShiBool = True
                End If

            End If


            ' With scrolling off (Q142 = "1"), Panel1 moves to the top and Timer1 is stopped, so
            ' no ticks run.
            If GunDongBool = False Then
                Panel1.Top = 0

                Timer1.Enabled = False

            End If

            ' LPaoMaDeng starts halfway down Panel2's height and centred across Panel2's width.
            LPaoMaDeng.Top = Panel2.Height / 2
            LPaoMaDeng.Left = (Panel2.Width - LPaoMaDeng.Width) / 2

        End If
        Finally
        ' Runs on every exit from the Try, including Exit Sub and exceptions. A is still Nothing
        ' only if the command or ExecuteReader failed.
        If A IsNot Nothing Then A.Close()
        acn.Close()
        End Try
        acn = Nothing


        ' Runs only when a period was obtained; ChouJiangQiShu is a string here, so the test comes
        ' down to it being non-empty.
        If IsDBNull(ChouJiangQiShu) = False And ChouJiangQiShu <> "" Then

            Try
                ' MaxJiangXiang runs first because the branches below read MaxYiChouWanJiangInt.
                MaxJiangXiang()

                ' Settles YiChouWanJiang. A nonzero value from Form1 becomes 1 when Q186 is "1",
                ' and MaxYiChouWanJiangInt otherwise. A zero value becomes MaxYiChouWanJiangInt
                ' only when neither Q188 nor Q189 is "1"; otherwise it stays 0.
                If YiChouWanJiang <> 0 Then
                    If AnKJSXBool = False Then
                        YiChouWanJiang = 1
                    Else
                        YiChouWanJiang = MaxYiChouWanJiangInt
                    End If

                Else
                    If JGJingZhiBool = True And JGZhuGeXianShiBool = True Then

                        YiChouWanJiang = MaxYiChouWanJiangInt

                    End If

                End If

                ' JiangXiang runs last, after every field above has been set.
                Call JiangXiang()

            Catch ex As Exception

                ' Timer1 is stopped before the message box so it does not fire while the form
                ' waits to close.
                Timer1.Enabled = False
                MsgBox("没有可显示的抽奖数据！")

                ' Closed once Show has returned: under Mono, Show goes on with the form after Load
                ' and throws if Load has already closed (disposed) it.
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))

            End Try
        Else
            ' The same shutdown as the Catch above, for a period that was never obtained.
            Timer1.Enabled = False
            MsgBox("抽奖期数不存在，请重新进入。")
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End If

    End Sub

End Class
