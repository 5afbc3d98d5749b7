' Builds a grid of randomly drawn entries inside Panel1, either as rows of text labels or as
' pictures with optional captions. JXAddAuto first measures each column from the JXMaxArr samples
' and derives one shared block width. It then places MeiPingXianShi entries across LieShu
' side-by-side blocks, filling row by row or, in text mode with LBool off, block by block.
' Per-item settings are looked up by YiChouWanJiangId, and JXTxtLeft is shared state that is
' computed once and then reused. The auto-layout menu item sets the top position to 320 before
' rebuilding through JXAddAuto.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parallel arrays. Each ChouJiangMingDanArr entry is one record whose fields are joined by the
    ''' "÷≡√" separator. ChouJiangMingDanIMGArr holds the image path at the same index, so one
    ''' random index picks both.
    ''' </summary>
    Private ChouJiangMingDanArr(), ChouJiangMingDanIMGArr() As Object

    ''' <summary>
    ''' Per-column layout data. JXMaxArr holds the sample text measured to size each column, and
    ''' JXMaxTitArr holds the column headings. JXWidthArr and JXHeightArr are rebuilt by JXAddAuto
    ''' with one slot per zdArr element.
    ''' </summary>
    Private JXWidthArr(), JXHeightArr(), JXMaxArr(), JXMaxTitArr() As Object

    ''' <summary>
    ''' Rebuilds Panel1 from scratch on every call. Preconditions: JXMaxArr and JXMaxTitArr have at
    ''' least as many entries as zdArr, each record splits into at least that many fields, and
    ''' ChouJiangMingDanArr holds at least one record. Records are drawn with replacement, so the
    ''' same one can appear more than once.
    ''' </summary>
    Public Sub JXAddAuto() '奖项自动生成
        Dim LTops As Integer = 0
        Dim HangLoop, LieLoop As Integer
        Dim LieLoopJiange As Integer = 0

        ' Removing the old controls first keeps repeated calls from stacking a second grid, with
        ' repeated names such as JX_0_0, on top of the first.
        Panel1.Controls.Clear()

        ' Reset because the loop below accumulates into it; without the reset, every call would
        ' keep growing the block width.
        JXLinShiZongWidth = 0
        For j = 0 To UBound(zdArr)
            ReDim Preserve JXWidthArr(j), JXHeightArr(j)
            LabelJX.Font = JXTxtFont
            LabelJX.Text = JXMaxArr(j)
            ' LabelJX is only a measuring tool here. It is given the column's sample text in the
            ' current font, and its Width and Height, plus the ST174/ST175 padding, fix that
            ' column's label size for every row.
            JXWidthArr(j) = LabelJX.Width + ST174
            JXHeightArr(j) = LabelJX.Height + ST175
            JXLinShiZongWidth = JXLinShiZongWidth + JXWidthArr(j) + DuoLieJianJu
        Next
        ' One DuoLieJianJu gap was added after every column, so the trailing one is removed.
        ' Example: widths 100 and 80 with a gap of 10 give 100+10+80+10-10 = 190.
        JXLinShiZongWidth = JXLinShiZongWidth - DuoLieJianJu
        ' The text branch creates one label per column for each entry, while the image branch
        ' creates one picture plus one caption label per entry.
        If WenOrImg = True Then 'true文字，false图片

            Dim lshJXLeftN, LinShiXiangHao As Integer
            lshJXLeftN = 0
            ' Serial numbers count up to the base value. With a base of 20 and MeiPingXianShi of
            ' 10 the start is 10, and the +1 before each entry yields 11 through 20. oldLxhInt
            ' replaces xhInt as the base when xhCZBool is set.
            If xhCZBool = True Then
                LinShiXiangHao = oldLxhInt - MeiPingXianShi
            Else
                LinShiXiangHao = xhInt - MeiPingXianShi
            End If
            ' LBool chooses the fill order. True fills across the LieShu blocks and then moves
            ' down a row; the Else branch fills one block top to bottom before moving to the next.
            If LBool = True Then
                For HangLoop = 0 To MeiPingXianShi - 1
                    If xhBool = True Then
                        LinShiXiangHao = LinShiXiangHao + 1
                    End If
                    ' Int(Rnd() * (UBound + 1)) yields an index from 0 to UBound inclusive, and
                    ' the chosen record is split into its column fields.
                    Dim linshiarr() As String = Split(ChouJiangMingDanArr(Int(Rnd() * (UBound(ChouJiangMingDanArr) + 1))), "÷≡√")
                    ' Headings are drawn only when ST172 is 0, and only while LTops is 0. In this
                    ' row-wise order, that means each block that receives an entry on the first
                    ' row gets exactly one heading row.
                    If ST172 = 0 Then
                        lshJXLeftN = 0
                        If LTops = 0 Then
                            For j = 0 To UBound(zdArr)
                                Dim JXTit As New Label
                                JXTit.Name = "JXTit_" & HangLoop & "_" & j
                                JXTit.ForeColor = ST173
                                JXTit.Font = JXTxtFont
                                JXTit.Text = JXMaxTitArr(j)
                                JXTit.AutoSize = False
                                JXTit.Width = JXWidthArr(j)
                                JXTit.Height = JXHeightArr(j)
                                JXTit.ContextMenuStrip = ContextMenuStrip1
                                ' DBNull or any unrecognised value falls back to left alignment;
                                ' the three accepted strings are the Chinese names for left, right
                                ' and centre alignment. The same mapping is repeated for every
                                ' label in both text branches and for the image captions.
                                If IsDBNull(JiangXiangTxtAgentArr(YiChouWanJiangId)) = True Then
                                    JXTit.TextAlign = ContentAlignment.MiddleLeft
                                Else
                                    If JiangXiangTxtAgentArr(YiChouWanJiangId) = "左对齐" Then
                                        JXTit.TextAlign = ContentAlignment.MiddleLeft
                                    ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "右对齐" Then
                                        JXTit.TextAlign = ContentAlignment.MiddleRight
                                    ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "居中对齐" Then
                                        JXTit.TextAlign = ContentAlignment.MiddleCenter
                                    Else
                                        JXTit.TextAlign = ContentAlignment.MiddleLeft
                                    End If
                                End If
                                ' 999999999 acts as a marker meaning no left offset is set. The
                                ' grid is then centred on the form and the result is written back
                                ' to JXTxtLeft, so later calls reuse it until the marker is
                                ' restored. Example: form width 1000, block width 190, block gap
                                ' 20, 3 blocks: (1000 - ((190+20)*3 - 20))/2 = (1000-610)/2 = 195.
                                If JXTxtLeft = 999999999 Then
                                    JXTxtLeft = (Me.Width - ((JXLinShiZongWidth + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                                End If
                                ' X is the block start (LieLoopJiange times block width plus gap),
                                ' plus earlier column widths in lshJXLeftN, plus one DuoLieJianJu
                                ' per earlier column. Example: left 195, block 1, column 1 after a
                                ' 100-wide column: 195 + 210 + 100 + 10 = 515. Y puts the heading
                                ' one gap plus its own height above JXTxtTop.
                                JXTit.Location = New Point(JXTxtLeft + LieLoopJiange * (JXTxtJianLeft + JXLinShiZongWidth) + lshJXLeftN + DuoLieJianJu * j, JXTxtTop - (JXTxtJianTop + JXHeightArr(j)))
                                lshJXLeftN = lshJXLeftN + JXWidthArr(j)
                                JXTit.BackColor = Color.Transparent
                                If ST169 = 0 Then
                                    JXTit.BackColor = ST170
                                End If
                                AddHandler JXTit.MouseDown, AddressOf JX_MouseDown
                                AddHandler JXTit.MouseMove, AddressOf JX_MouseMove
                                AddHandler JXTit.MouseUp, AddressOf JX_MouseUp
                                Panel1.Controls.Add(JXTit)
                            Next
                        End If
                    End If
                    ' Reset so the data columns start at the block's left edge again; the heading
                    ' loop above has advanced it.
                    lshJXLeftN = 0
                    For LieLoop = 0 To UBound(zdArr)
                        Dim JXLable As New Label '创建新控件
                        JXLable.Name = "JX_" & HangLoop & "_" & LieLoop ' 用循环变量给新建控件定义名称
                        JXLable.ForeColor = JXTxtColor
                        JXLable.Font = JXTxtFont
                        ' With numbering on, column 0 shows the formatted serial number wrapped in
                        ' xhQStr/xhHStr, and the record's field 0 is not shown. Otherwise, every
                        ' column shows the field of the same index.
                        If xhBool = True Then
                            If LieLoop = 0 Then
                                JXLable.Text = xhQStr & ApplicationEvent.Bu0(LinShiXiangHao, xhFormat) & xhHStr
                            Else
                                JXLable.Text = linshiarr(LieLoop)
                            End If
                        Else
                            JXLable.Text = linshiarr(LieLoop)
                        End If

                        JXLable.AutoSize = False
                        JXLable.Width = JXWidthArr(LieLoop)
                        JXLable.Height = JXHeightArr(LieLoop)
                        JXLable.ContextMenuStrip = ContextMenuStrip1

                        If IsDBNull(JiangXiangTxtAgentArr(YiChouWanJiangId)) = True Then
                            JXLable.TextAlign = ContentAlignment.MiddleLeft
                        Else
                            If JiangXiangTxtAgentArr(YiChouWanJiangId) = "左对齐" Then
                                JXLable.TextAlign = ContentAlignment.MiddleLeft
                            ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "右对齐" Then
                                JXLable.TextAlign = ContentAlignment.MiddleRight
                            ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "居中对齐" Then
                                JXLable.TextAlign = ContentAlignment.MiddleCenter
                            Else
                                JXLable.TextAlign = ContentAlignment.MiddleLeft
                            End If
                        End If
                        If JXTxtLeft = 999999999 Then
                            JXTxtLeft = (Me.Width - ((JXLinShiZongWidth + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                        End If
                        ' Data rows start at a fixed Y of 320 rather than at JXTxtTop, and each
                        ' row moves down by the gap plus that column's height. X follows the same
                        ' formula as the headings.
                        JXLable.Location = New Point(JXTxtLeft + LieLoopJiange * (JXTxtJianLeft + JXLinShiZongWidth) + lshJXLeftN + DuoLieJianJu * LieLoop, 320 + LTops * (JXTxtJianTop + JXHeightArr(LieLoop)))
                        lshJXLeftN = lshJXLeftN + JXWidthArr(LieLoop)
                        JXLable.BackColor = Color.Transparent
                        ' The background stays transparent unless ST164 is 0, in which case ST168
                        ' is used; headings use ST169 and ST170 the same way.
                        If ST164 = 0 Then
                            JXLable.BackColor = ST168
                        End If
                        AddHandler JXLable.MouseDown, AddressOf JX_MouseDown
                        AddHandler JXLable.MouseMove, AddressOf JX_MouseMove
                        AddHandler JXLable.MouseUp, AddressOf JX_MouseUp
                        Panel1.Controls.Add(JXLable) '添加控件到界面
                    Next
                    ' Row-wise advance: after the last of the LieShu blocks, the block index wraps
                    ' to -1 and the row advances, so the increment below brings it back to 0. With
                    ' LieShu 3, blocks 0, 1, 2 fill row 0, then row 1 starts again at block 0.
                    If LieLoopJiange = LieShu - 1 Then
                        LieLoopJiange = -1
                        LTops = LTops + 1
                    End If
                    LieLoopJiange = LieLoopJiange + 1
                Next
            Else
                Dim jxYS As Integer
                ' jxYS is the number of rows per block, rounded up. For 10 entries in 3 blocks,
                ' 10/3 = 3.33 differs from 10\3 = 3, so jxYS is 4; 9 entries give exactly 3.
                If MeiPingXianShi / LieShu = MeiPingXianShi \ LieShu Then
                    jxYS = MeiPingXianShi / LieShu
                Else
                    jxYS = MeiPingXianShi \ LieShu + 1
                End If
                For HangLoop = 0 To MeiPingXianShi - 1
                    If xhBool = True Then
                        LinShiXiangHao = LinShiXiangHao + 1
                    End If
                    Dim linshiarr() As String = Split(ChouJiangMingDanArr(Int(Rnd() * (UBound(ChouJiangMingDanArr) + 1))), "÷≡√")
                    ' In this column-wise order, LTops is 0 only for the first entry of each
                    ' block, so headings are still drawn once per block.
                    If ST172 = 0 Then
                        lshJXLeftN = 0
                        If LTops = 0 Then
                            For j = 0 To UBound(zdArr)
                                Dim JXTit As New Label
                                JXTit.Name = "JXTit_" & HangLoop & "_" & j
                                JXTit.ForeColor = ST173
                                JXTit.Font = JXTxtFont
                                JXTit.Text = JXMaxTitArr(j)
                                JXTit.AutoSize = False
                                JXTit.Width = JXWidthArr(j)
                                JXTit.Height = JXHeightArr(j)
                                JXTit.ContextMenuStrip = ContextMenuStrip1
                                If IsDBNull(JiangXiangTxtAgentArr(YiChouWanJiangId)) = True Then
                                    JXTit.TextAlign = ContentAlignment.MiddleLeft
                                Else
                                    If JiangXiangTxtAgentArr(YiChouWanJiangId) = "左对齐" Then
                                        JXTit.TextAlign = ContentAlignment.MiddleLeft
                                    ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "右对齐" Then
                                        JXTit.TextAlign = ContentAlignment.MiddleRight
                                    ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "居中对齐" Then
                                        JXTit.TextAlign = ContentAlignment.MiddleCenter
                                    Else
                                        JXTit.TextAlign = ContentAlignment.MiddleLeft
                                    End If
                                End If
                                If JXTxtLeft = 999999999 Then
                                    JXTxtLeft = (Me.Width - ((JXLinShiZongWidth + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                                End If
                                JXTit.Location = New Point(JXTxtLeft + LieLoopJiange * (JXTxtJianLeft + JXLinShiZongWidth) + lshJXLeftN + DuoLieJianJu * j, JXTxtTop - (JXTxtJianTop + JXHeightArr(j)))
                                lshJXLeftN = lshJXLeftN + JXWidthArr(j)
                                JXTit.BackColor = Color.Transparent
                                If ST169 = 0 Then
                                    JXTit.BackColor = ST170
                                End If


                                AddHandler JXTit.MouseDown, AddressOf JX_MouseDown
                                AddHandler JXTit.MouseMove, AddressOf JX_MouseMove
                                AddHandler JXTit.MouseUp, AddressOf JX_MouseUp
                                Panel1.Controls.Add(JXTit)
                            Next
                        End If
                    End If
                    lshJXLeftN = 0
                    For LieLoop = 0 To UBound(zdArr)
                        Dim JXLable As New Label '创建新控件
                        JXLable.Name = "JX_" & HangLoop & "_" & LieLoop ' 用循环变量给新建控件定义名称
                        JXLable.ForeColor = JXTxtColor
                        JXLable.Font = JXTxtFont
                        If xhBool = True Then
                            If LieLoop = 0 Then
                                JXLable.Text = xhQStr & ApplicationEvent.Bu0(LinShiXiangHao, xhFormat) & xhHStr
                            Else
                                JXLable.Text = linshiarr(LieLoop)
                            End If
                        Else
                            JXLable.Text = linshiarr(LieLoop)
                        End If

                        JXLable.AutoSize = False
                        JXLable.Width = JXWidthArr(LieLoop)
                        JXLable.Height = JXHeightArr(LieLoop)
                        JXLable.ContextMenuStrip = ContextMenuStrip1

                        If IsDBNull(JiangXiangTxtAgentArr(YiChouWanJiangId)) = True Then
                            JXLable.TextAlign = ContentAlignment.MiddleLeft
                        Else
                            If JiangXiangTxtAgentArr(YiChouWanJiangId) = "左对齐" Then
                                JXLable.TextAlign = ContentAlignment.MiddleLeft
                            ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "右对齐" Then
                                JXLable.TextAlign = ContentAlignment.MiddleRight
                            ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "居中对齐" Then
                                JXLable.TextAlign = ContentAlignment.MiddleCenter
                            Else
                                JXLable.TextAlign = ContentAlignment.MiddleLeft
                            End If
                        End If
                        If JXTxtLeft = 999999999 Then
                            JXTxtLeft = (Me.Width - ((JXLinShiZongWidth + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                        End If
                        JXLable.Location = New Point(JXTxtLeft + LieLoopJiange * (JXTxtJianLeft + JXLinShiZongWidth) + lshJXLeftN + DuoLieJianJu * LieLoop, 320 + LTops * (JXTxtJianTop + JXHeightArr(LieLoop)))

                        lshJXLeftN = lshJXLeftN + JXWidthArr(LieLoop)
                        JXLable.BackColor = Color.Transparent
                        If ST164 = 0 Then
                            JXLable.BackColor = ST168
                        End If
                        AddHandler JXLable.MouseDown, AddressOf JX_MouseDown
                        AddHandler JXLable.MouseMove, AddressOf JX_MouseMove
                        AddHandler JXLable.MouseUp, AddressOf JX_MouseUp
                        Panel1.Controls.Add(JXLable) '添加控件到界面
                    Next
                    ' Column-wise advance: after jxYS rows, the row wraps to 0 and the next block
                    ' starts. With jxYS 4, entries 0 to 3 fill block 0 and entry 4 starts block 1.
                    If LTops = jxYS - 1 Then
                        LTops = -1
                        LieLoopJiange += 1
                    End If
                    LTops = LTops + 1
                Next
            End If
        Else
            ' The picture size comes from the per-item settings, with 220 used when the value is
            ' DBNull or empty. A non-empty value is converted implicitly, so it must be numeric.
            Dim JXImgWidth, JXImgHeight As Integer
            If IsDBNull(JiangXiangImgWidthArr(YiChouWanJiangId)) = True Then
                JXImgWidth = 220
            Else
                If JiangXiangImgWidthArr(YiChouWanJiangId) = "" Then
                    JXImgWidth = 220
                Else
                    JXImgWidth = JiangXiangImgWidthArr(YiChouWanJiangId)
                End If
            End If
            If IsDBNull(JiangXiangImgHeightArr(YiChouWanJiangId)) = True Then
                JXImgHeight = 220
            Else
                If JiangXiangImgHeightArr(YiChouWanJiangId) = "" Then
                    JXImgHeight = 220
                Else
                    JXImgHeight = JiangXiangImgHeightArr(YiChouWanJiangId)
                End If
            End If

            For HangLoop = 0 To MeiPingXianShi - 1
                ' The same random index selects both the caption record and the image path, which
                ' keeps them paired. This branch always fills row by row, ignoring LBool, and
                ' shows no serial number.
                Dim IMGID As Integer = Int(Rnd() * (UBound(ChouJiangMingDanArr) + 1))
                Dim linshiarr() As String = Split(ChouJiangMingDanArr(IMGID), "÷≡√")
                Dim JXLable As New Label '创建新控件
                Dim JXImg As New PictureBox
                JXLable.Name = "JX_" & HangLoop & "_0" ' 用循环变量给新建控件定义名称
                JXImg.Name = "JXIMG_" & HangLoop & "_0" ' 用循环变量给新建控件定义名称
                JXLable.ForeColor = JXTxtColor
                JXLable.Font = JXTxtFont
                Dim LinSHJXLabelHeight As Integer
                ' With numbering on, field 1 and column 1's height are used for the caption,
                ' matching the text branch where column 0 holds the number; otherwise field 0 is
                ' used. The caption is always as wide as the picture.
                If xhBool = True Then
                    JXLable.Text = linshiarr(1)
                    LinSHJXLabelHeight = JXHeightArr(1)
                Else
                    JXLable.Text = linshiarr(0)
                    LinSHJXLabelHeight = JXHeightArr(0)
                End If


                JXLable.AutoSize = False
                JXLable.Width = JXImgWidth
                JXLable.Height = LinSHJXLabelHeight
                JXLable.ContextMenuStrip = ContextMenuStrip1

                If IsDBNull(JiangXiangTxtAgentArr(YiChouWanJiangId)) = True Then
                    JXLable.TextAlign = ContentAlignment.MiddleLeft
                Else
                    If JiangXiangTxtAgentArr(YiChouWanJiangId) = "左对齐" Then
                        JXLable.TextAlign = ContentAlignment.MiddleLeft
                    ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "右对齐" Then
                        JXLable.TextAlign = ContentAlignment.MiddleRight
                    ElseIf JiangXiangTxtAgentArr(YiChouWanJiangId) = "居中对齐" Then
                        JXLable.TextAlign = ContentAlignment.MiddleCenter
                    Else
                        JXLable.TextAlign = ContentAlignment.MiddleLeft
                    End If
                End If
                JXImg.Width = JXImgWidth
                JXImg.Height = JXImgHeight
                Try
                    Dim sImage As Image
                    ' The stored path is appended directly to the startup folder, so it must begin
                    ' with a path separator. Copying into a new Bitmap and disposing the loaded
                    ' image releases the file, which Image.FromFile keeps open while that image
                    ' lives.
                    sImage = Image.FromFile(Application.StartupPath & ChouJiangMingDanIMGArr(IMGID))
                    Dim bm As New Bitmap(sImage)
                    sImage.Dispose()
                    JXImg.Image = bm
                Catch ex As Exception
                    ' If the entry's image cannot be loaded, error.png from the images/sys folder
                    ' is shown instead. If that also fails, the picture stays empty and the loop
                    ' carries on.
                    Try
                        JXImg.Image = Image.FromFile(Application.StartupPath & "/images/sys/error.png")
                    Catch ex2 As Exception

                    End Try
                End Try
                ' These shared fields are overwritten on each pass, so after the loop they hold
                ' the size of the last picture placed.
                LinShiJXIMGWidth = JXImg.Width
                LinShiJXIMGHeight = JXImg.Height

                ' Centring here uses the picture width as the block width, since each block holds
                ' a single picture.
                If JXTxtLeft = 999999999 Then
                    JXTxtLeft = (Me.Width - ((JXImg.Width + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                End If
                ' A setting of "0" shows the caption 10 pixels below the picture and makes each
                ' row tall enough for both. Any other value hides the caption and spaces rows by
                ' picture height alone, though the hidden label is still added to the panel.
                If JiangXiangImgXianShiNameArr(YiChouWanJiangId) = "0" Then
                    JXImg.Location = New Point(JXTxtLeft + LieLoopJiange * (JXTxtJianLeft + JXImg.Width), 320 + LTops * (JXTxtJianTop + JXImg.Height + LinSHJXLabelHeight))
                    JXLable.Location = New Point(JXTxtLeft + LieLoopJiange * (JXTxtJianLeft + JXImg.Width), 320 + LTops * (JXTxtJianTop + JXImg.Height + LinSHJXLabelHeight) + JXImg.Height + 10)
                Else
                    JXImg.Location = New Point(JXTxtLeft + LieLoopJiange * (JXTxtJianLeft + JXImg.Width), 320 + LTops * (JXTxtJianTop + JXImg.Height))
                    JXLable.Visible = False
                End If
                JXLable.BackColor = Color.Transparent
                JXImg.BackColor = Color.Transparent
                JXImg.ContextMenuStrip = ContextMenuStrip1
                ' DBNull or an unknown value selects Zoom. The three accepted strings select
                ' stretching to the box, unscaled placement at the top-left, and unscaled
                ' placement centred.
                If IsDBNull(JiangXiangImgFangShiArr(YiChouWanJiangId)) = True Then
                    JXImg.SizeMode = PictureBoxSizeMode.Zoom
                Else
                    If JiangXiangImgFangShiArr(YiChouWanJiangId) = "固定尺寸" Then
                        JXImg.SizeMode = PictureBoxSizeMode.StretchImage
                    ElseIf JiangXiangImgFangShiArr(YiChouWanJiangId) = "原始图片裁切" Then
                        JXImg.SizeMode = PictureBoxSizeMode.Normal
                    ElseIf JiangXiangImgFangShiArr(YiChouWanJiangId) = "原始图片居中裁切" Then
                        JXImg.SizeMode = PictureBoxSizeMode.CenterImage
                    Else
                        JXImg.SizeMode = PictureBoxSizeMode.Zoom
                    End If
                End If

                AddHandler JXImg.MouseDown, AddressOf JX_MouseDown
                AddHandler JXImg.MouseMove, AddressOf JX_MouseMove
                AddHandler JXImg.MouseUp, AddressOf JX_MouseUp
                Panel1.Controls.Add(JXImg) '添加控件到界面

                AddHandler JXLable.MouseDown, AddressOf JX_MouseDown
                AddHandler JXLable.MouseMove, AddressOf JX_MouseMove
                AddHandler JXLable.MouseUp, AddressOf JX_MouseUp
                Panel1.Controls.Add(JXLable) '添加控件到界面
                ' Same row-wise wrap as in the text branch: the block index returns to 0 and LTops
                ' moves down one row.
                If LieLoopJiange = LieShu - 1 Then
                    LieLoopJiange = -1
                    LTops = LTops + 1
                End If
                LieLoopJiange = LieLoopJiange + 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Runs AutoPaiBan first. Then, unless DiYiCiYunXingBool or F2Bool is set, it forces the top
    ''' position to 320 and rebuilds the grid.
    ''' </summary>
    Private Sub ToolStripMenuItemMainAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemMainAuto.Click
        AutoPaiBan()
        If DiYiCiYunXingBool = False AndAlso F2Bool = False Then
            ' Both the stored setting and the live JXTxtTop are set before JXAddAuto, so headings
            ' are placed against the same 320 that the data rows start from.
            JiangXiangTxtTopArr(YiChouWanJiangId) = "320"
            JXTxtTop = 320
            JXAddAuto()
            ' Called after the rebuild so that it receives the newly created controls in
            ' Panel1.Controls.
            IsJXTopLeftCenter(Panel1.Controls)
            WeiZhiJiangTopLeft("q16", "q17", "320", "")
            ' The stored left setting is cleared only after the rebuild. The live JXTxtLeft is not
            ' touched here, so JXAddAuto used whatever offset it already held.
            JiangXiangTxtLeftArr(YiChouWanJiangId) = ""
        End If

    End Sub
End Class
