' Sets up the draw window when it opens. A single Load handler reads the settings row of qnbase
' where Q0=1 through OleDb and turns its columns into shared settings, window geometry, label
' fonts and positions, images, timers and sound. It then asks ShowMingDan and the
' ShowMingDanShengYu routines to fill the shared name arrays. If the list or prize totals do not
' allow a draw, it shows a message, closes Form9 and this form. Otherwise it shuffles the names
' when EA9CZPD75 is set and restores the saved draw state, so JiangXiang can resume where the last
' run stopped.
Imports System.Data.OleDb
Imports System.IO.StringReader
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once as the form loads, in a fixed order: shared defaults, then every setting from the
    ''' database row, then the name lists, then the checks that may close the form, then the saved
    ''' draw state. Each setting falls back to a default when its column is null or empty, so a
    ''' sparse row still gives a usable window.
    ''' </summary>
    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stays False until the very last line of this handler, so any early exit or exception
        ' leaves it False.
        isFirstPostBack = False

        ' Each of these four strings is built from the one assigned just before it plus a fixed
        ' suffix, so their order decides every result. xiangmu1 takes whatever wangcheng1 held
        ' before this handler ran.
        xiangmu1 = wangcheng1
        kaifa2 = xiangmu1 + "cyvenex"
        wangcheng1 = kaifa2 + "xiangmu1"
        chenggong = wangcheng1 + "selderen11Best"

        uint1 = "selderen11Best"
        BBSSDD()
        ' With KeyPreview on, the form's key events fire before those of the focused control, so
        ' keyboard handling on the form works whichever control has focus.
        KeyPreview = True
        Me.Focus()
        ' Part of the reset of shared draw state. YiZhongJiangMingDanStr is reassigned further
        ' down once the Q101 text is known.
        YiZhongJiangMingDanStr = ""
        NeiDingYiChouZhongStr = "^"
        ZongZhongJiangRenShu = 0 '^中奖总人数
        ChuJiangFangShi = True
        LianXi = "技术支持QQ：100000001 " + vbCrLf + "手机/微信：13800000001、13800000002、13800000003 " + vbCrLf + "固话：010-00000000" + vbCrLf + "网站：www.lottery-soft.example/haoyun 网店：shop.lottery-soft.example "
        DangQianJiangXiangZhongJiangRenShu = 0 '^获取当前中奖人数

        '^每屏显示设置
        MeiPingXianShi = 9
        LieShu = 4

        ChouJiangKaiGuan = True

        ChaRuBool = False

        QiDongShu = 0
        ' Randomize seeds Rnd from the timer. CInt of a value in [0, 2) gives 0, 1 or 2, so T4is
        ' is 3, 4 or 5. For example, Rnd = 0.3 gives 0.6, which rounds to 1, so T4is = 4. CInt
        ' rounds halves to even, so 0.5 gives 3 and 1.5 gives 5.
        Randomize()
        T4is = CInt(2 * Rnd()) + 3
        Timer3.Enabled = True
        Timer4.Enabled = True
        ' Panels 3, 7 and 10 start hidden. Panel3 is still centred later, so it sits in the right
        ' place if it is shown.
        Panel3.Visible = False
        Panel7.Visible = False
        Panel10.Visible = False

        ' Set to True before ShowJX runs and never set back by this handler. The NeiDingBol
        ' branches below follow whatever value the calls in between leave.
        NeiDingBol = True
        ShowJX()
        ' Open runs before the Try, so a failure to open the connection is not covered by the
        ' Finally block.
        Dim conn As New OleDbConnection
        Dim cmd As OleDbCommand
        conn.ConnectionString = DB_CnStr()
        conn.Open()
        Dim dr As OleDbDataReader = Nothing
        Try
        ' Only the first row with Q0=1 is read. When no such row exists, the whole settings block,
        ' the list loading and the checks are skipped, and the handler goes straight to closing
        ' the reader.
        cmd = New OleDbCommand("select * from qnbase where Q0=1", conn)
        dr = cmd.ExecuteReader

        Dim l0 As String
        Dim i As Integer
        Dim ab As Boolean
        If dr.Read Then
            ' Text mode unless Q119 is exactly "1". WenOrImg = False is also what makes the
            ' shuffle below move the picture array.
            If IsDBNull(dr.Item("Q119")) Then
                WenOrImg = True
                WenOrImgStr = "文字抽奖"
            ElseIf dr.Item("Q119") = "1" Then
                WenOrImg = False
                WenOrImgStr = "图片抽奖"
            Else
                WenOrImg = True
                WenOrImgStr = "文字抽奖"
            End If

            ' Yes/no columns in this row are tested only against the text "0". Null, empty or any
            ' other text all fall into the same branch, so "1" and any other word behave alike.
            If IsDBNull(dr.Item("Q190")) Then
                S190Bool = False
            ElseIf dr.Item("Q190") = "0" Then
                S190Bool = True
            Else
                S190Bool = False
            End If

            ' zdStr is a comma-terminated field list. The default "q1," names one field.
            If IsDBNull(dr.Item("Q167")) Then
                zdStr = "q1," '^zd的字段
            ElseIf dr.Item("Q167") = "" Then
                zdStr = "q1,"
            Else : zdStr = dr.Item("Q167") '^zd的字段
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

            ' Left(…, Len − 1) drops the last character, which is expected to be the trailing
            ' comma: "q1,name," becomes "q1,name" and splits into two entries. A Q167 value
            ' without a trailing comma loses its last real character instead.
            zdArr = Split(Strings.Left(zdStr, Len(zdStr) - 1), ",")
            ' An empty Q140 splits into a one-element array holding an empty string, so the loop
            ' below still runs once.
            JXMaxArr = Split(MaxLenJiangStr, ",")
            JXMaxLenArr = Split(MaxLenJiang, ",")
            For i = 0 To UBound(JXMaxArr)
                ' titStr is appended to, not reset, so any earlier value stays in front. For
                ' example, "A,B" appends "A  B  ".
                titStr = titStr & JXMaxArr(i) & "  "
            Next
            '^============================
            If IsDBNull(dr.Item("Q163")) Then
                DuoLieJianJu = 0
            ElseIf dr.Item("Q163") = "" Then
                DuoLieJianJu = 0
            Else : DuoLieJianJu = dr.Item("Q163")
            End If

            ' ST164, ST169 and ST172 are numeric flags: "0" gives 0, while null or any other text
            ' gives 1.
            If IsDBNull(dr.Item("Q164")) Then
                ST164 = 1
            ElseIf dr.Item("Q164") = "0" Then
                ST164 = 0
            Else
                ST164 = 1
            End If
            Try
                ' The column text is implicitly converted to an Integer ARGB value. Null or
                ' non-numeric text raises, and the empty Catch leaves ST168 unchanged; ST170 and
                ' ST173 below follow the same rule.
                ST168 = Color.FromArgb(dr.Item("Q168").ToString)
            Catch ex As Exception
            End Try

            If IsDBNull(dr.Item("Q169")) Then
                ST169 = 1
            ElseIf dr.Item("Q169") = "0" Then
                ST169 = 0
            Else
                ST169 = 1
            End If
            Try
                ST170 = Color.FromArgb(dr.Item("Q170").ToString)
            Catch ex As Exception
            End Try

            If IsDBNull(dr.Item("Q172")) Then
                ST172 = 1
            ElseIf dr.Item("Q172") = "0" Then
                ST172 = 0
            Else
                ST172 = 1
            End If
            Try
                ST173 = Color.FromArgb(dr.Item("Q173").ToString)
            Catch ex As Exception
            End Try
            ' Numeric columns like this one are assigned through implicit conversion. Text that is
            ' not a number raises an invalid-cast error, and because the outer Try has no Catch,
            ' the load ends after the Finally closes the reader.
            If IsDBNull(dr.Item("Q174")) Then
                ST174 = 20
            ElseIf dr.Item("Q174") = "" Then
                ST174 = 20
            Else
                ST174 = dr.Item("Q174")
            End If
            If IsDBNull(dr.Item("Q175")) Then
                ST175 = 10
            ElseIf dr.Item("Q175") = "" Then
                ST175 = 10
            Else
                ST175 = dr.Item("Q175")
            End If
            If IsDBNull(dr.Item("Q171")) Then
                ST171 = ""
            ElseIf dr.Item("Q171") = "" Then
                ST171 = ""
            Else
                ST171 = dr.Item("Q171")
            End If
            ' An empty ST171 gives a one-element array holding an empty string, not an empty
            ' array.
            JXMaxTitArr = Split(ST171, ",")
            '^==获取奖项是否显示序号

            If IsDBNull(dr.Item("Q176")) Then
                xhBool = False
            ElseIf dr.Item("Q176") = "0" Then
                xhBool = True
            Else
                xhBool = False
            End If
            If IsDBNull(dr.Item("Q177")) Then
                xhQStr = ""
            ElseIf dr.Item("Q177") = "" Then
                xhQStr = ""
            Else
                xhQStr = dr.Item("Q177")
            End If
            If IsDBNull(dr.Item("Q178")) Then
                xhHStr = ""
            ElseIf dr.Item("Q178") = "" Then
                xhHStr = ""
            Else
                xhHStr = dr.Item("Q178")
            End If
            If IsDBNull(dr.Item("Q179")) Then
                xhFormat = 1
            ElseIf dr.Item("Q179") = "" Then
                xhFormat = 1
            Else
                xhFormat = dr.Item("Q179")
            End If
            If IsDBNull(dr.Item("Q180")) Then
                xhCZBool = False
            ElseIf dr.Item("Q180") = "0" Then
                xhCZBool = True
            Else
                xhCZBool = False
            End If
            ' LBool works the other way round: "0" makes it False, and everything else makes it
            ' True.
            If IsDBNull(dr.Item("Q187")) Then
                LBool = True
            ElseIf dr.Item("Q187") = "0" Then
                LBool = False
            Else
                LBool = True
            End If
            If IsDBNull(dr.Item("Q181")) Then
                xhInt = 0
            ElseIf dr.Item("Q181") = "" Then
                xhInt = 0
            Else
                xhInt = dr.Item("Q181")
            End If
            Try
                ' The screen choice comes from Form1's combo box. "当前屏幕" or an empty text leaves
                ' the designed position, and "主屏幕" centres on AllScreens(0) using only its width
                ' and height, without its Left and Top offsets.
                If Form1.ComboBox1.Text = "当前屏幕" Or Form1.ComboBox1.Text = "" Then

                ElseIf Form1.ComboBox1.Text = "主屏幕" Then
                    Me.Left = (Screen.AllScreens(0).Bounds.Width - Me.Width) / 2
                    Me.Top = (Screen.AllScreens(0).Bounds.Height - Me.Height) / 2
                Else
                    ' Mid takes only the second character as the screen index, so only indexes 0
                    ' to 9 can be reached. For example, a text whose second character is "1"
                    ' selects Screen.AllScreens(1). An index past the last monitor raises, and the
                    ' catch leaves the position as designed.
                    Dim num As Integer = Mid(Form1.ComboBox1.Text, 2, 1)
                    Me.StartPosition = FormStartPosition.Manual
                    ' Adding Bounds.Left and Bounds.Top places the form on that monitor within the
                    ' virtual desktop. A monitor at Left 1920 that is 1280 wide, with an 800-wide
                    ' form, gives 1920 + 240 = 2160.
                    Me.Left = Screen.AllScreens(num).Bounds.Left + (Screen.AllScreens(num).Bounds.Width - Me.Width) / 2 '^(Screen.AllScreens(1).Bounds.Left）实现平行屏幕
                    Me.Top = Screen.AllScreens(num).Bounds.Top + (Screen.AllScreens(num).Bounds.Height - Me.Height) / 2
                    WindowState = FormWindowState.Normal
                End If
            Catch ex As Exception
            End Try

            '^获取背景图片====================================
            If IsDBNull(dr.Item("Q13")) Then
                ' A null or "0" Q13 gives a borderless full-screen window. Any other value gives a
                ' normal captioned window sized from Q42 and Q43.
                MinimizeBox = False
                MaximizeBox = False
                ControlBox = False
                FormBorderStyle = FormBorderStyle.None
                ' Mono maximises later through the window manager (not at all without one), so the
                ' layout below would use the designed size: the form takes the screen's size first.
                Me.Size = Screen.FromControl(Me).Bounds.Size
                Me.WindowState = FormWindowState.Maximized
            ElseIf dr.Item("Q13") = "0" Then
                MinimizeBox = False
                MaximizeBox = False
                ControlBox = False
                FormBorderStyle = FormBorderStyle.None
                Me.Size = Screen.FromControl(Me).Bounds.Size
                Me.WindowState = FormWindowState.Maximized
            Else
                MinimizeBox = True
                MaximizeBox = True
                ControlBox = True
                ' ToString turns a null Q20 into an empty caption instead of raising.
                Me.Text = dr.Item("Q20").ToString
                If IsDBNull(dr.Item("Q42")) Then
                    ' The string literal is converted to Integer on assignment; 800 by 600 is the
                    ' fallback window size.
                    Me.Width = "800"
                ElseIf dr.Item("Q42") = "" Then
                    Me.Width = "800"
                Else
                    Me.Width = dr.Item("Q42")
                End If
                If IsDBNull(dr.Item("Q43")) Then
                    Me.Height = "600"
                ElseIf dr.Item("Q43") = "" Then
                    Me.Height = "600"
                Else
                    Me.Height = dr.Item("Q43")
                End If
                Me.WindowState = FormWindowState.Normal
            End If
            ' Panel1 is sized to cover the whole form, and the three centred panels are placed
            ' from the final form size, so these lines must come after the size choice above. For
            ' example, a 1920-wide form and a 400-wide Panel3 put Panel3's Left at 760.
            Panel1.Width = Me.Width
            Panel1.Height = Me.Height
            Panel1.Top = 0
            Panel1.Left = 0
            Panel3.Left = (Me.Width - Panel3.Width) / 2
            Panel3.Top = (Me.Height - Panel3.Height) / 2
            Panel6.Left = (Me.Width - Panel6.Width) / 2
            Panel6.Top = (Me.Height - Panel6.Height) / 2
            Panel16.Left = (Me.Width - Panel16.Width) / 2
            Panel16.Top = (Me.Height - Panel16.Height) / 2


            If IsDBNull(dr.Item("Q19")) Then l0 = "" Else l0 = JieMi(dr.Item("Q19").ToString)
            Try
                If IsDBNull(dr.Item("Q1")) Then
                    Me.BackgroundImage = Image.FromFile("")
                ElseIf dr.Item("Q1") = "" Then
                    Me.BackgroundImage = Image.FromFile("")
                Else
                    ' The file is loaded, copied into a new Bitmap, and the loaded Image is
                    ' disposed. GDI+ keeps a file open for as long as an Image made by FromFile
                    ' lives, so the copy frees the file while keeping the picture. Paths are
                    ' relative to Application.StartupPath; a missing file raises, and the catch
                    ' leaves the background as it was.
                    Dim myImgege As Image
                    myImgege = Image.FromFile(Application.StartupPath + "/" & dr.Item("Q1"))
                    Dim tupomage As Image
                    tupomage = New Bitmap(myImgege)
                    myImgege.Dispose()
                    Me.BackgroundImage = tupomage
                End If
            Catch ex As Exception
            End Try

            '^Layout---------
            If IsDBNull(dr.Item("Q2")) Then
                ' Q2 selects the layout: "自适应" gives Zoom, "平铺" Tile, "居中" Center and "正常" None.
                ' "拉伸", null or any other text gives Stretch.
                Me.BackgroundImageLayout = ImageLayout.Stretch
            ElseIf dr.Item("Q2") = "自适应" Then
                Me.BackgroundImageLayout = ImageLayout.Zoom
            ElseIf dr.Item("Q2") = "平铺" Then
                Me.BackgroundImageLayout = ImageLayout.Tile
            ElseIf dr.Item("Q2") = "拉伸" Then
                Me.BackgroundImageLayout = ImageLayout.Stretch
            ElseIf dr.Item("Q2") = "居中" Then
                Me.BackgroundImageLayout = ImageLayout.Center
            ElseIf dr.Item("Q2") = "正常" Then
                Me.BackgroundImageLayout = ImageLayout.None
            Else
                Me.BackgroundImageLayout = ImageLayout.Stretch
            End If
            '^获取是否支持重复中奖
            If IsDBNull(dr.Item("Q16")) Then

                ' Only the exact text "允许重复中奖" sets ChuJiangFangShi to False. False switches off
                ' the later check that the list holds at least as many names as there are winners.
                ChuJiangFangShi = True
            ElseIf dr.Item("Q16") = "允许重复中奖" Then
                ChuJiangFangShi = False
            Else
                ChuJiangFangShi = True
            End If
            If IsDBNull(dr.Item("Q144")) Then
                ' Only the exact text "剩余" sets GunDongFangShiBool to False; null or anything else
                ' leaves it True.
                GunDongFangShiBool = True
            ElseIf dr.Item("Q144") = "剩余" Then
                GunDongFangShiBool = False
            Else
                GunDongFangShiBool = True
            End If
            '^获取标题
            If IsDBNull(dr.Item("Q20")) Then
                L20.Text = ""
            Else
                L20.Text = dr.Item("Q20")
            End If


            Try

                ' ShowColor and ShowFont both parse the same Q21 text. If the second call raises,
                ' the catch keeps the colour that was just set alongside the label's old font.
                If IsDBNull(dr.Item("Q21")) Then
                    ' The fallback is opaque yellow (alpha 255, red 255, green 255, blue 0) in a
                    ' 42-point bold font. The same fallback is used for L25, LZhuangTai,
                    ' LPaoMaDeng and the print settings.
                    L20.ForeColor = Color.FromArgb(255, 255, 255, 0)
                    L20.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, 134, False)
                ElseIf dr.Item("Q21") = "" Then
                    L20.ForeColor = Color.FromArgb(255, 255, 255, 0)
                    L20.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, 134, False)

                Else
                    L20.ForeColor = CType(ShowColor(dr.Item("Q21")), Color)

                    L20.Font = CType(ShowFont(dr.Item("Q21")), Font)
                End If
            Catch ex As Exception
            End Try

            '^标题位置
            If IsDBNull(dr.Item("Q23")) Then
                L20.Top = 30
            ElseIf dr.Item("Q23") = "" Then
                L20.Top = 30
            Else
                L20.Top = dr.Item("Q23")
            End If
            If IsDBNull(dr.Item("Q24")) Then
                ' Centring uses L20.Width after the font has been applied, so the position fits
                ' the label's width at that moment. For example, a form 1024 wide and a label 400
                ' wide give Left 312.
                L20.Left = (Me.Width - L20.Width) / 2
            ElseIf dr.Item("Q24") = "" Then
                L20.Left = (Me.Width - L20.Width) / 2
            Else
                L20.Left = dr.Item("Q24")
            End If

            '^获取底部版权信息
            If IsDBNull(dr.Item("Q25")) Then
                L25.Text = ""
            Else
                L25.Text = dr.Item("Q25")
            End If

            Try
                If IsDBNull(dr.Item("Q26")) Then
                    L25.ForeColor = Color.FromArgb(255, 255, 255, 0)
                    L25.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, 134, False)
                ElseIf dr.Item("Q26") = "" Then
                    L25.ForeColor = Color.FromArgb(255, 255, 255, 0)
                    L25.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, 134, False)
                Else

                    L25.ForeColor = CType(ShowColor(dr.Item("Q26")), Color)

                    L25.Font = CType(ShowFont(dr.Item("Q26")), Font)
                End If
            Catch ex As Exception
            End Try
            If IsDBNull(dr.Item("Q28")) Then
                L25.Top = 86
            ElseIf dr.Item("Q28") = "" Then
                L25.Top = 86
            Else
                L25.Top = dr.Item("Q28")
            End If

            If IsDBNull(dr.Item("Q29")) Then
                L25.Left = (Me.Width - L25.Width) / 2
            ElseIf dr.Item("Q29") = "" Then
                L25.Left = (Me.Width - L25.Width) / 2
            Else
                L25.Left = dr.Item("Q29")
            End If

            If IsDBNull(dr.Item("Q93")) Then
                Q93Bool = False
            ElseIf dr.Item("Q93") = "0" Then
                Q93Bool = True
            Else
                Q93Bool = False
            End If
            If IsDBNull(dr.Item("Q94")) Then
                Q94Bool = False
            ElseIf dr.Item("Q94") = "0" Then
                Q94Bool = True
            Else
                Q94Bool = False
            End If
            '^是否显示按钮？
            If IsDBNull(dr.Item("Q57")) Then
                PanelButton.Visible = False
            ElseIf dr.Item("Q57") = "0" Then
                PanelButton.Visible = True
            Else
                PanelButton.Visible = False

            End If
            '^是否显示标题文字
            If IsDBNull(dr.Item("Q146")) Then
                L20.Visible = False
            ElseIf dr.Item("Q146") = "0" Then
                L20.Visible = True
            Else
                L20.Visible = False
            End If
            '^"隐藏号码位数"
            If IsDBNull(dr.Item("q165")) Then
                YinCangHaoMaWeiLie = 0
            ElseIf dr.Item("q165") = "" Then
                YinCangHaoMaWeiLie = 0
            Else
                ' The null test names q165 while this line names Q165. The reader's name lookup
                ' falls back to a case-insensitive match, so both reach the same column.
                YinCangHaoMaWeiLie = dr.Item("Q165").ToString
            End If

            '^是否显示版权文字
            If IsDBNull(dr.Item("Q147")) Then
                L25.Visible = False
            ElseIf dr.Item("Q147") = "0" Then
                L25.Visible = True
            Else
                L25.Visible = False
            End If

            '^获取按钮背景图片
            '^开始图片，停止图片
            Try
                ' KaiShiTu keeps the full start-image path only when the image loaded. An empty
                ' column or any load failure clears it to "".
                If IsDBNull(dr.Item("Q58")) Then
                    PanelButton.BackgroundImage = Image.FromFile("")
                    KaiShiTu = ""
                ElseIf dr.Item("Q58") = "" Then
                    PanelButton.BackgroundImage = Image.FromFile("")
                    KaiShiTu = ""
                Else
                    Dim myImgege1 As Image
                    myImgege1 = Image.FromFile(Application.StartupPath + "/" & dr.Item("Q58"))
                    Dim tupomage1 As Image
                    tupomage1 = New Bitmap(myImgege1)
                    myImgege1.Dispose()
                    PanelButton.BackgroundImage = tupomage1
                    KaiShiTu = Application.StartupPath + "/" & dr.Item("Q58")
                End If
            Catch ex As Exception
                KaiShiTu = ""
            End Try
            Try
                If IsDBNull(dr.Item("Q14")) Then
                    TingZhiTu = ""
                ElseIf dr.Item("Q14") = "" Then
                    TingZhiTu = ""
                Else
                    ' TingZhiTu only records the path. The file is not opened here, so a missing
                    ' stop image is not detected at this point.
                    TingZhiTu = Application.StartupPath + "/" & dr.Item("Q14")
                End If
            Catch ex As Exception
                TingZhiTu = ""
            End Try

            If IsDBNull(dr.Item("Q59")) Then
                ' The button defaults to 180 by 50. Its default position below depends on this
                ' size, so width and height must be applied first.
                PanelButton.Width = "180"
            ElseIf dr.Item("Q59") = "" Then
                PanelButton.Width = "180"
            Else
                PanelButton.Width = dr.Item("Q59")
            End If
            If IsDBNull(dr.Item("Q60")) Then
                PanelButton.Height = "50"
            ElseIf dr.Item("Q60") = "" Then
                PanelButton.Height = "50"
            Else
                PanelButton.Height = dr.Item("Q60")
            End If
            If IsDBNull(dr.Item("Q61")) Then
                ' By default the button sits 100 pixels above the bottom edge. A form 768 high
                ' with a button 50 high gives Top 618.
                PanelButton.Top = Me.Height - PanelButton.Height - 100
            ElseIf dr.Item("Q61") = "" Then
                PanelButton.Top = Me.Height - PanelButton.Height - 100
            Else
                PanelButton.Top = dr.Item("Q61")
            End If
            If IsDBNull(dr.Item("Q62")) Then
                PanelButton.Left = (Me.Width - PanelButton.Width) / 2
            ElseIf dr.Item("Q62") = "" Then
                PanelButton.Left = (Me.Width - PanelButton.Width) / 2
            Else
                PanelButton.Left = dr.Item("Q62")
            End If
            '^获取顶部logo
            If IsDBNull(dr.Item("Q121")) Then
                PLogo.Visible = False
            ElseIf dr.Item("Q121") = "0" Then
                PLogo.Visible = True
            Else
                PLogo.Visible = False
            End If
            Try
                If IsDBNull(dr.Item("Q122")) Then
                    PLogo.BackgroundImage = Image.FromFile("")
                ElseIf dr.Item("Q122") = "" Then
                    PLogo.BackgroundImage = Image.FromFile("")
                Else
                    Dim myImgege2 As Image
                    myImgege2 = Image.FromFile(Application.StartupPath + "/" & dr.Item("Q122"))
                    Dim tupomage2 As Image
                    tupomage2 = New Bitmap(myImgege2)
                    myImgege2.Dispose()
                    PLogo.BackgroundImage = tupomage2
                End If
            Catch ex As Exception
            End Try

            If IsDBNull(dr.Item("Q123")) Then
                ' The logo defaults to 200 by 80, Top 100, and is centred horizontally using the
                ' width just set.
                PLogo.Width = "200"
            ElseIf dr.Item("Q123") = "" Then
                PLogo.Width = "200"
            Else
                PLogo.Width = dr.Item("Q123")
            End If
            If IsDBNull(dr.Item("Q124")) Then
                PLogo.Height = "80"
            ElseIf dr.Item("Q124") = "" Then
                PLogo.Height = "80"
            Else
                PLogo.Height = dr.Item("Q124")
            End If
            If IsDBNull(dr.Item("Q125")) Then
                PLogo.Top = 100
            ElseIf dr.Item("Q125") = "" Then
                PLogo.Top = 100
            Else

                PLogo.Top = dr.Item("Q125")
            End If
            If IsDBNull(dr.Item("Q126")) Then
                PLogo.Left = (Me.Width - PLogo.Width) / 2
            ElseIf dr.Item("Q126") = "" Then
                PLogo.Left = (Me.Width - PLogo.Width) / 2
            Else
                PLogo.Left = dr.Item("Q126")
            End If
            '^============================

            Dim p1, p2 As Integer
            p1 = 0
            p2 = 0
            ' The list size passed to ShowMingDan is five times the total winner count when that
            ' count is above 300, and a flat 1500 otherwise: 400 winners give 2000, and 300 give
            ' 1500. ZongZhongJiangRenShu was zeroed at the top of this handler, so this reads
            ' whatever the calls since then have left in it.
            If ZongZhongJiangRenShu > 300 Then
                MingDanShu = ZongZhongJiangRenShu * 5
            Else
                MingDanShu = 1500
            End If
            ShowMingDan(MingDanShu)
            '^================================================
            If ZongMingDanInt <= 0 Then
                ChouJiangBaoHuBool = False
                MsgBox("抽奖名单数据为空！" + vbCrLf + "请检查并设置抽奖名单。" + vbCrLf + vbCrLf + LianXi)
                dr.Close()
                conn.Close()
                conn = Nothing
                Try
                    Form9.Close()
                Catch ex As Exception
                End Try
                Me.Close()
                Exit Sub
            End If
            If ZongZhongJiangRenShu <= 0 Then
                ChouJiangBaoHuBool = False
                MsgBox("中奖奖项数据为0" + vbCrLf + vbCrLf + "请添加奖项数量重新设置，或联系我们官方技术支持。" + vbCrLf + vbCrLf + LianXi)
                dr.Close()
                conn.Close()
                conn = Nothing
                Try
                    Form9.Close()
                Catch ex As Exception
                End Try
                Me.Close()
                Exit Sub
            End If
            ' NeiDingBol chooses how the remaining list is built: ShowMingDanShengYuNeiDing
            ' followed by ShowMingDanShengYu, or ShowMingDanShengYuBuNeiDing alone. Both paths
            ' receive MingDanShu.
            If NeiDingBol Then '如果是内定
                ShowMingDanShengYuNeiDing()
                ShowMingDanShengYu(MingDanShu) '剩余名单显示模块
            Else
                ShowMingDanShengYuBuNeiDing(MingDanShu)
            End If

            '^================================================
            If GunDongShuJuArr.Length <> 1 Then
                ReDim Preserve GunDongShuJuArr(GunDongShuJuArr.Length - 2)
                ReDim Preserve GunDongShuJuIMGArr(GunDongShuJuIMGArr.Length - 2)  '重新定义
            End If
            '^=======================================
            Dim i1, nNumber As Integer
            Dim temstr, temstr1, temstr2 As String
            ' When EA9CZPD75 is False, totals above 30 winners are refused and the list keeps its
            ' loaded order. The names are shuffled only when it is True.
            If Not EA9CZPD75 Then '不是正式用户

                If ZongZhongJiangRenShu > 30 Then
                    ChouJiangBaoHuBool = False
                    MsgBox("您正在使用的是好运抽奖试用版" + vbCrLf + "试用版中奖总数不能超过30。" + vbCrLf + "请减少奖项中奖数量调整后试用，试用满意后，请联系我们购买正式版序列号。" + vbCrLf + vbCrLf + LianXi)
                    dr.Close()
                    conn.Close()
                    conn = Nothing
                    Try
                        Form9.Close()
                    Catch ex As Exception
                    End Try
                    Me.Close()
                    Exit Sub
                End If

            Else
                '^随机化取得中奖人
                i1 = (UBound(ChouJiangMingDanArr))
                Randomize()
                ' This walks the list from its last index down to 0 and swaps each entry with a
                ' random one at or below it, so every ordering is equally likely. For example,
                ' with X = 4 and Rnd = 0.7, Int(3.5) = 3, so entries 4 and 3 swap.
                For X As Integer = UBound(ChouJiangMingDanArr) To 0 Step -1
                    nNumber = Int(Rnd() * (X + 1))
                    temstr = ChouJiangMingDanArr(X)
                    ChouJiangMingDanArr(X) = ChouJiangMingDanArr(nNumber)
                    ChouJiangMingDanArr(nNumber) = temstr

                    ' Ids are swapped at the same two indexes so each id stays with its name. The
                    ' picture array is swapped too, but only in picture mode (WenOrImg False).
                    temstr1 = ChouJiangMingDanArrId(X)
                    ChouJiangMingDanArrId(X) = ChouJiangMingDanArrId(nNumber)
                    ChouJiangMingDanArrId(nNumber) = temstr1
                    If Not WenOrImg Then
                        temstr2 = ChouJiangMingDanIMGArr(X)
                        ChouJiangMingDanIMGArr(X) = ChouJiangMingDanIMGArr(nNumber)
                        ChouJiangMingDanIMGArr(nNumber) = temstr2
                    End If

                Next '^随机化取得中奖人
            End If
            '^验证是否中奖：所输入的中奖总数不能大于抽奖名单
            If NeiDingBol Then
                ' The size check runs only when ChuJiangFangShi is True; with repeats allowed, a
                ' short list is accepted. In this branch the ZongHeiMingDanInt count is subtracted
                ' first: 100 names, 10 counted in ZongHeiMingDanInt and 95 winners give 95 > 90,
                ' so the form closes.
                If ChuJiangFangShi Then
                    If ZongZhongJiangRenShu > ZongMingDanInt - ZongHeiMingDanInt Then '^中奖总数小于名单总数才继续否则提示
                        ChouJiangBaoHuBool = False
                        MsgBox("抽奖名单数据，少于中奖数据！" + vbCrLf + "请检查是否设置了删除名单" + vbCrLf + "请增加抽奖名单数据，或减少奖项中奖数量。" + vbCrLf + vbCrLf + LianXi)
                        dr.Close()
                        conn.Close()
                        conn = Nothing
                        Try
                            Form9.Close()
                        Catch ex As Exception
                        End Try
                        Me.Close()
                        Exit Sub
                    End If
                End If
            Else
                If ChuJiangFangShi Then
                    ' In this branch the full count is compared, so 95 winners against 100 names
                    ' passes.
                    If ZongZhongJiangRenShu > ZongMingDanInt Then '^中奖总数小于名单总数才继续否则提示
                        ChouJiangBaoHuBool = False
                        MsgBox("抽奖名单数据，少于中奖数据！" + vbCrLf + vbCrLf + "请增加抽奖名单数据，或减少奖项中奖数量。" + vbCrLf + vbCrLf + LianXi)
                        dr.Close()
                        conn.Close()
                        conn = Nothing
                        Try
                            Form9.Close()
                        Catch ex As Exception
                        End Try
                        Me.Close()
                        Exit Sub
                    End If
                End If
            End If
            '^状态活动的id和运行状态=========================
            If IsDBNull(dr.Item("Q90")) Then
                ' With no saved Q90, the current time in yyyy-MM-dd HH:mm:ss form becomes
                ' ChouJiangQiShu.
                ChouJiangQiShu = Format(Now(), "yyyy-MM-dd HH:mm:ss")
            ElseIf dr.Item("Q90") = "" Then
                ChouJiangQiShu = Format(Now(), "yyyy-MM-dd HH:mm:ss")
            Else
                ChouJiangQiShu = dr.Item("Q90")
            End If
            If IsDBNull(dr.Item("Q101")) Then
                PaoMaDengKaiShiZhi = ""
            Else
                PaoMaDengKaiShiZhi = dr.Item("Q101")
            End If
            ' The winners text starts with the Q101 text followed by a line break, replacing the
            ' empty value set at the top.
            YiZhongJiangMingDanStr = PaoMaDengKaiShiZhi & vbCrLf
            '^控制是否开始
            If IsDBNull(dr.Item("Q91")) Then
                LZhuangTai.Text = "抽奖尚未开始！"
                ZhuangTaiLeftSub()
                ChouJiangHuoDongZhuangTai = "-1" '^标识尚未开始
                ChouJiangQiShu = Format(Now(), "yyyy-MM-dd HH:mm:ss")
            ElseIf dr.Item("Q91") = "" Then
                LZhuangTai.Text = "抽奖尚未开始！"
                ZhuangTaiLeftSub()
                ChouJiangHuoDongZhuangTai = "-1" '^标识尚未开始
                ChouJiangQiShu = Format(Now(), "yyyy-MM-dd HH:mm:ss")
            ElseIf dr.Item("Q91") = "-1" Then
                LZhuangTai.Text = "抽奖尚未开始！"
                ZhuangTaiLeftSub()
                ChouJiangHuoDongZhuangTai = "-1" '^标识尚未开始
                ChouJiangQiShu = Format(Now(), "yyyy-MM-dd HH:mm:ss")
            ElseIf dr.Item("Q91") = "-2" Then
                ChouJiangHuoDongZhuangTai = "-2"
                LZhuangTai.Text = "[" & dr.Item("Q90") & "]抽奖活动已结束。"
                ZhuangTaiLeftSub()
                DangQianJiangXiang = -2
                DiYiCiYunXingBool = False
                JiangXiang()

            Else
                DangQianJiangXiang = dr.Item("Q91")
                ' ChouJiangHuoDongZhuangTai keeps the saved index while DangQianJiangXiang may be
                ' decremented just below, so after a resume the two can differ by one.
                ChouJiangHuoDongZhuangTai = CInt(dr.Item("Q91"))
                If IsDBNull(dr.Item("Q92")) Then
                    DangQianJiangXiangZhongJiangRenShu = 0
                ElseIf dr.Item("Q92") = "" Then
                    DangQianJiangXiangZhongJiangRenShu = 0
                Else
                    '^=====================跳过已经结束的奖项=================================
                    DangQianJiangXiangZhongJiangRenShu = dr.Item("Q92")
                    ' When the saved count Q92 already reaches the prize's total, the index steps
                    ' down by one and the count restarts at 0, so the draw resumes at the next
                    ' lower index. Otherwise the round is the count divided by that prize's
                    ' per-screen number, using integer division. For example, 20 to draw, 9 per
                    ' screen and 14 drawn give round 1.
                    If JiangXiangZhongJiangRenShuArr(DangQianJiangXiang) <= DangQianJiangXiangZhongJiangRenShu Then
                        DangQianJiangXiang -= 1 '^减掉，继续下一个奖项
                        DangQianJiangXiangZhongJiangRenShu = 0  '^新的奖项中奖人数开始
                    Else
                        DangQianJiangXiangLunShu = DangQianJiangXiangZhongJiangRenShu \ MeiPingXianShiArr(DangQianJiangXiang)
                    End If
                End If

                ' DiYiCiYunXingBool is cleared before JiangXiang runs in both the finished and the
                ' resume branches. The not-started branch calls neither.
                DiYiCiYunXingBool = False
                JiangXiang()
            End If
            If IsDBNull(dr.Item("Q82")) Then
                LZhuangTai.Visible = False
            ElseIf dr.Item("Q82") = "0" Then
                LZhuangTai.Visible = True
            Else
                LZhuangTai.Visible = False
            End If
            Try
                If IsDBNull(dr.Item("Q83")) Then
                    LZhuangTai.ForeColor = Color.FromArgb(255, 255, 255, 0)
                    LZhuangTai.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, 134, False)
                ElseIf dr.Item("Q83") = "" Then
                    LZhuangTai.ForeColor = Color.FromArgb(255, 255, 255, 0)
                    LZhuangTai.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, 134, False)

                Else
                    LZhuangTai.ForeColor = CType(ShowColor(dr.Item("Q83")), Color)

                    LZhuangTai.Font = CType(ShowFont(dr.Item("Q83")), Font)
                End If
            Catch ex As Exception
            End Try

            If IsDBNull(dr.Item("Q86")) Then
                ' By default the status label sits 50 pixels above the bottom edge, computed from
                ' its height after the font has been set.
                LZhuangTai.Top = Me.Height - LZhuangTai.Height - 50
            ElseIf dr.Item("Q86") = "" Then
                LZhuangTai.Top = Me.Height - LZhuangTai.Height - 50
            Else
                LZhuangTai.Top = dr.Item("Q86")
            End If
            If IsDBNull(dr.Item("Q87")) Then
                ' ZhuangTaiLeft stays empty when the label is centred and holds the Q87 number
                ' when a fixed left position is set.
                ZhuangTaiLeft = ""
                LZhuangTai.Left = (Me.Width - LZhuangTai.Width) / 2
            ElseIf dr.Item("Q87") = "" Then
                ZhuangTaiLeft = ""
                LZhuangTai.Left = (Me.Width - LZhuangTai.Width) / 2
            Else
                ZhuangTaiLeft = CInt(dr.Item("Q87"))
                LZhuangTai.Left = dr.Item("Q87")
            End If
            '^获取滚动模式滚动底部信息
            If IsDBNull(dr.Item("Q76")) Then
                ' The marquee panel and its timer are enabled only when Q76 is "0". Unless Q141 is
                ' exactly "1", both are switched off again when there are more than 30 winners in
                ' total: 31 winners with a null Q141 hide the marquee.
                Panel2.Visible = False
                Timer2.Enabled = False
            ElseIf dr.Item("Q76") = "0" Then
                Panel2.Visible = True
                Timer2.Enabled = True
            Else
                Panel2.Visible = False
                Timer2.Enabled = False
            End If
            If IsDBNull(dr.Item("Q141")) Then
                ab = True
            ElseIf dr.Item("Q141") = "1" Then
                ab = False
            Else
                ab = True
            End If
            If ab = True Then
                If ZongZhongJiangRenShu > 30 Then
                    Panel2.Visible = False
                    Timer2.Enabled = False
                End If
            End If
            '^设置字体大小、颜色
            Try
                If IsDBNull(dr.Item("Q77")) Then
                    LPaoMaDeng.ForeColor = Color.FromArgb(255, 255, 255, 0)
                    LPaoMaDeng.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, 134, False)
                ElseIf dr.Item("Q77") = "" Then
                    LPaoMaDeng.ForeColor = Color.FromArgb(255, 255, 255, 0)
                    LPaoMaDeng.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, 134, False)
                Else

                    LPaoMaDeng.ForeColor = CType(ShowColor(dr.Item("Q77")), Color)

                    LPaoMaDeng.Font = CType(ShowFont(dr.Item("Q77")), Font)
                End If
            Catch ex As Exception
            End Try
            '^PaoMaDengFangXiang
            If IsDBNull(dr.Item("Q100")) Then
                ' Only "垂直下到上滚动" selects vertical movement (False), and the default sizes below
                ' depend on it. Horizontal gets the form's width by 40 pixels at the bottom edge;
                ' vertical gets 200 wide by the form's height at the top.
                PaoMaDengFangXiang = True
            ElseIf dr.Item("Q100") = "垂直下到上滚动" Then
                PaoMaDengFangXiang = False
            Else
                PaoMaDengFangXiang = True

            End If
            '滚动位置
            If IsDBNull(dr.Item("Q78")) Then
                If PaoMaDengFangXiang Then
                    Panel2.Width = Me.Width
                Else : Panel2.Width = 200
                End If
            ElseIf dr.Item("Q78") = "" Then
                If PaoMaDengFangXiang Then
                    Panel2.Width = Me.Width
                Else : Panel2.Width = 200
                End If
            Else
                Panel2.Width = dr.Item("Q78")
            End If
            If IsDBNull(dr.Item("Q79")) Then
                If PaoMaDengFangXiang Then
                    Panel2.Height = 40
                Else
                    Panel2.Height = Me.Height
                End If
            ElseIf dr.Item("Q79") = "" Then
                If PaoMaDengFangXiang Then
                    Panel2.Height = 40
                Else
                    Panel2.Height = Me.Height
                End If
            Else
                Panel2.Height = dr.Item("Q79")
            End If

            If IsDBNull(dr.Item("Q80")) Then
                If PaoMaDengFangXiang = True Then
                    Panel2.Top = Me.Height - Panel2.Height
                Else
                    Panel2.Top = 0
                End If

            ElseIf dr.Item("Q80") = "" Then
                If PaoMaDengFangXiang = True Then
                    Panel2.Top = Me.Height - Panel2.Height
                Else
                    Panel2.Top = 0
                End If
            Else
                Panel2.Top = dr.Item("Q80")
            End If
            If IsDBNull(dr.Item("Q81")) Then
                If PaoMaDengFangXiang = True Then
                    Panel2.Left = 0
                Else
                    Panel2.Left = 0
                End If
            ElseIf dr.Item("Q81") = "" Then
                If PaoMaDengFangXiang = True Then
                    Panel2.Left = 0
                Else
                    Panel2.Left = 0
                End If
            Else
                Panel2.Left = dr.Item("Q81")
            End If
            ' The marquee text starts from the middle of the panel along its direction of
            ' movement. A 1280-wide horizontal panel puts LPaoMaDeng.Left at 640.
            If PaoMaDengFangXiang = True Then
                LPaoMaDeng.Left = (Panel2.Width) / 2
            Else
                LPaoMaDeng.Top = (Panel2.Height) / 2
            End If

            If IsDBNull(dr.Item("Q102")) Then
                ' Timer2 moves the marquee, 90 ms per tick by default. Timer1's interval further
                ' down sets the draw speed, 100 ms by default.
                Timer2.Interval = 90

            ElseIf dr.Item("Q102") = "" Then
                Timer2.Interval = 90

            Else
                Timer2.Interval = dr.Item("Q102")

            End If
            If IsDBNull(dr.Item("Q17")) Then
                MusicGunDong = ""
            Else
                MusicGunDong = dr.Item("Q17").ToString()
            End If
            If IsDBNull(dr.Item("Q8")) Then
                MusicZhong = ""
            Else
                MusicZhong = dr.Item("Q8").ToString()
            End If
            If IsDBNull(dr.Item("Q4")) Then
                MusicKaiQi = ""
            Else
                MusicKaiQi = dr.Item("Q4").ToString()
            End If
            ' With Form1.T105 checked, the opening music is skipped while the draw has not started
            ' ("-1"). Otherwise it plays on every load.
            If Form1.T105.Checked = True Then
                If ChouJiangHuoDongZhuangTai = "-1" Then
                Else
                    PlayMidiFile(MusicKaiQi)
                End If
            Else
                PlayMidiFile(MusicKaiQi)
            End If
            '^是否隐藏号码位数
            If IsDBNull(dr.Item("Q5")) Then
                YinCangHaoMaWei = False
            ElseIf dr.Item("Q5") = "0" Then
                YinCangHaoMaWei = True
            Else
                YinCangHaoMaWei = False
            End If

            If IsDBNull(dr.Item("Q6")) Then
                YinCangHaoMaWeiSart = 0
            ElseIf dr.Item("Q6") = "" Then
                YinCangHaoMaWeiSart = 0
            Else
                YinCangHaoMaWeiSart = dr.Item("Q6")
            End If
            If IsDBNull(dr.Item("Q7")) Then
                YinCangHaoMaWeiEnd = 0

            ElseIf dr.Item("Q7") = "" Then
                YinCangHaoMaWeiEnd = 0
            Else
                YinCangHaoMaWeiEnd = dr.Item("Q7")
            End If
            'BaoHuShiJian
            If IsDBNull(dr.Item("Q145")) Then
                BaoHuShiJianInt = 0
            ElseIf dr.Item("Q145") = "" Then
                BaoHuShiJianInt = 0
            Else
                BaoHuShiJianInt = dr.Item("Q145")
            End If
            If IsDBNull(dr.Item("Q15")) Then '抽奖速度
                Timer1.Interval = 100
            ElseIf dr.Item("Q15") = "" Then '抽奖速度
                Timer1.Interval = 100
            Else
                Timer1.Interval = dr.Item("Q15")   '抽奖速度

            End If
            If IsDBNull(dr.Item("Q182")) Then
                PrintInt = 0
            ElseIf dr.Item("Q182") = "" Then
                PrintInt = 0
            Else
                PrintInt = dr.Item("Q182")
            End If
            Try
                If IsDBNull(dr.Item("Q183")) Then
                    PrintColor = Color.FromArgb(255, 255, 255, 0)
                    PrintFont = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, 134, False)
                ElseIf dr.Item("Q183") = "" Then
                    PrintColor = Color.FromArgb(255, 255, 255, 0)
                    PrintFont = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, 134, False)
                Else

                    PrintColor = CType(ShowColor(dr.Item("Q183")), Color)

                    PrintFont = CType(ShowFont(dr.Item("Q183")), Font)
                End If
            Catch ex As Exception

            End Try

            If IsDBNull(dr.Item("Q184")) Then
                PrintLieInt = 1
            ElseIf dr.Item("Q184") = "" Then
                PrintLieInt = 1
            Else
                PrintLieInt = dr.Item("Q184")
            End If
            If IsDBNull(dr.Item("Q185")) Then
                PrintTable = False
            ElseIf dr.Item("Q185") = "0" Then
                PrintTable = True
            Else
                PrintTable = False
            End If
            Try
                Dim strResult As String
                Dim arrResult() As String
                strResult = dr.Item("q166")
                arrResult = Split(strResult, ",")
                ' Q166 must hold at least 16 comma-separated values; fewer raise, and the catch
                ' keeps the dialog's default custom colours. Val turns non-numeric entries into 0,
                ' and each Double result is converted to Integer.
                ColorDialog1.CustomColors = New Integer() {Val(arrResult(0)), Val(arrResult(1)), Val(arrResult(2)), Val(arrResult(3)), Val(arrResult(4)), Val(arrResult(5)), Val(arrResult(6)), Val(arrResult(7)), Val(arrResult(8)), Val(arrResult(9)), Val(arrResult(10)), Val(arrResult(11)), Val(arrResult(12)), Val(arrResult(13)), Val(arrResult(14)), Val(arrResult(15))}
            Catch ex As Exception
            End Try
        End If
        ' On the normal path the reader and connection close here. Because conn is then Nothing,
        ' the Finally skips the connection, while the reader's Close runs a second time.
        dr.Close()
        conn.Close()
        conn = Nothing
        Finally
            If dr IsNot Nothing Then dr.Close()
            If conn IsNot Nothing Then conn.Close()
        End Try
        ' The marquee text is built only after the connection is closed, and only when the panel
        ' ended up visible.
        If Panel2.Visible Then PaoMaDengTxt()
        ' Reached only when no check closed the form and nothing raised.
        isFirstPostBack = True
    End Sub

End Class
