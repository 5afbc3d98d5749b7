' Builds the random draw display inside Panel1 for the current prize. Each call discards the
' previous controls and lays out MeiPingXianShi randomly picked entries from ChouJiangMingDanArr
' as a grid of LieShu columns. In text mode each entry is a block of Labels, one per field in
' zdArr, and the widths are measured first so every block is the same width; an optional header
' row of JXMaxTitArr titles sits above the first data row. In image mode each entry becomes a
' PictureBox loaded from ChouJiangMingDanIMGArr, with an optional caption Label beneath it.
' Per-prize settings indexed by DangQianJiangXiang choose alignment, image size and scaling, and
' every control is wired to the shared JX_MouseDown, JX_MouseMove and JX_MouseUp handlers.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports System.Management
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    '==================================奖项抽奖===============================================
    '表头优化修改
    '---------------------------------------
    Public Sub JXAdd()
        Dim ib, ihj As Integer
        Dim ib2 As Integer = 0
        ' IsJXTextDispose receives the old controls before Clear runs, because Clear only detaches
        ' them from Panel1 and does not dispose them.
        IsJXTextDispose(Panel1.Controls)
        Panel1.Controls.Clear()
        JXLinShiZongWidth = 0
        ' Each field column's size comes from LabelJX: its font and text are set to JXTxtFont and
        ' the JXMaxArr sample, then its width plus ST174 and its height plus ST175 are read back.
        ' ReDim Preserve grows the arrays one slot per pass, so they end with UBound(zdArr) + 1
        ' entries.
        For ib = 0 To UBound(zdArr)
            ReDim Preserve JXWidthArr(ib)
            ReDim Preserve JXHeightArr(ib)
            LabelJX.Font = JXTxtFont
            LabelJX.Text = JXMaxArr(ib)
            JXWidthArr(ib) = LabelJX.Width + ST174
            JXHeightArr(ib) = LabelJX.Height + ST175
            JXLinShiZongWidth = JXLinShiZongWidth + JXWidthArr(ib) + DuoLieJianJu
        Next
        ' Only the gaps between fields count, so the spacing added in the last pass is removed.
        ' Example: widths 80, 100 and 60 with DuoLieJianJu 10 give 80+10+100+10+60+10-10 = 260.
        JXLinShiZongWidth = JXLinShiZongWidth - DuoLieJianJu
        If WenOrImg = True Then '如果是文字抽奖
            Dim ypk As Integer = 0
            Dim LieShu2 As Integer = 0
            Dim MeiLieXianShi, ypk2, jkyi As Integer
            Dim XianShiArr() As String
            ' This mode fills the grid row by row: LieShu2 is the column and ypk2 the row of the
            ' current entry.
            If LBool = True Then '如果是单排模式
                For jkyi = 0 To MeiPingXianShi - 1 '显示每个人
                    ' JXAdd never resets xhInt, so serial numbers carry on from its value on entry
                    ' across repeated calls.
                    If xhBool = True Then
                        xhInt = xhInt + 1
                    End If
                    ' A record holds its fields separated by "÷≡√" and needs at least
                    ' UBound(zdArr) + 1 of them. The index lies in 0 to UBound. Picks are
                    ' independent, so the same name can appear more than once on a screen.
                    XianShiArr = Split(ChouJiangMingDanArr(Int(Rnd() * (UBound(ChouJiangMingDanArr) + 1))), "÷≡√")
                    ' A header block is drawn only while ypk2 is 0, so each column of the first
                    ' row gets its own copy of the titles.
                    If ST172 = 0 Then '如果表头 0显示 1不显示
                        ypk = 0
                        If ypk2 = 0 Then '如果是第0行
                            For ihj = 0 To UBound(zdArr)
                                Dim labelX As New Label
                                labelX.Name = "JXTit_" & jkyi & "_" & ihj
                                labelX.ForeColor = ST173
                                labelX.Font = JXTxtFont
                                labelX.Text = JXMaxTitArr(ihj)
                                labelX.AutoSize = False
                                labelX.Width = JXWidthArr(ihj)
                                labelX.Height = JXHeightArr(ihj)
                                labelX.ContextMenuStrip = ContextMenuStrip1
                                ' A DBNull or unrecognised alignment setting falls back to
                                ' MiddleLeft; only the three exact strings for left, right and
                                ' centre change it.
                                If IsDBNull(JiangXiangTxtAgentArr(DangQianJiangXiang)) Then
                                    labelX.TextAlign = ContentAlignment.MiddleLeft
                                ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "左对齐" Then
                                    labelX.TextAlign = ContentAlignment.MiddleLeft
                                ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "右对齐" Then
                                    labelX.TextAlign = ContentAlignment.MiddleRight
                                ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "居中对齐" Then
                                    labelX.TextAlign = ContentAlignment.MiddleCenter
                                Else
                                    labelX.TextAlign = ContentAlignment.MiddleLeft
                                End If
                                ' The value 999999999 means automatic placement. The whole grid is
                                ' centred once and the result is stored back into JXTxtLeft, so
                                ' later entries and later calls reuse it. Example: Me.Width 1000,
                                ' block width 200, JXTxtJianLeft 20 and LieShu 3 give (1000 -
                                ' (220*3 - 20)) / 2 = 180.
                                If JXTxtLeft = 999999999 Then
                                    JXTxtLeft = (Me.Width - ((JXLinShiZongWidth + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                                End If
                                ' Header cells sit one row above JXTxtTop, raised by JXTxtJianTop
                                ' plus the field height; x is built like the data cells.
                                labelX.Location = New Point(JXTxtLeft + LieShu2 * (JXTxtJianLeft + JXLinShiZongWidth) + ypk + DuoLieJianJu * ihj, JXTxtTop - (JXTxtJianTop + JXHeightArr(ihj)))
                                ypk = ypk + JXWidthArr(ihj)
                                labelX.BackColor = Color.Transparent
                                ' The header background is ST170 when ST169 is 0, otherwise
                                ' transparent.
                                If ST169 = 0 Then
                                    labelX.BackColor = ST170
                                End If
                                AddHandler labelX.MouseDown, AddressOf JX_MouseDown
                                AddHandler labelX.MouseMove, AddressOf JX_MouseMove
                                AddHandler labelX.MouseUp, AddressOf JX_MouseUp
                                Panel1.Controls.Add(labelX)
                            Next
                        End If
                    End If
                    ' ypk holds the running width of the fields already placed in this block, so
                    ' it must restart at 0 for each entry.
                    ypk = 0
                    For ihj = 0 To UBound(zdArr)
                        Dim labelX As New Label
                        labelX.Name = "JX_" & jkyi & "_" & ihj
                        labelX.ForeColor = JXTxtColor
                        labelX.Font = JXTxtFont
                        ' With serial numbers on, the first field shows prefix, formatted counter
                        ' and suffix in place of the record's field 0.
                        If xhBool = True Then
                            If ihj = 0 Then
                                labelX.Text = xhQStr & Bu0(xhInt, xhFormat) & xhHStr
                            Else
                                labelX.Text = XianShiArr(ihj)
                            End If
                        Else
                            labelX.Text = XianShiArr(ihj)
                        End If
                        labelX.AutoSize = False
                        labelX.Width = JXWidthArr(ihj)
                        labelX.Height = JXHeightArr(ihj)
                        labelX.ContextMenuStrip = ContextMenuStrip1
                        If IsDBNull(JiangXiangTxtAgentArr(DangQianJiangXiang)) Then
                            labelX.TextAlign = ContentAlignment.MiddleLeft
                        ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "左对齐" Then
                            labelX.TextAlign = ContentAlignment.MiddleLeft
                        ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "右对齐" Then
                            labelX.TextAlign = ContentAlignment.MiddleRight
                        ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "居中对齐" Then
                            labelX.TextAlign = ContentAlignment.MiddleCenter
                        Else
                            labelX.TextAlign = ContentAlignment.MiddleLeft
                        End If
                        If JXTxtLeft = 999999999 Then
                            JXTxtLeft = (Me.Width - ((JXLinShiZongWidth + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                        End If
                        ' x = grid left + column * (column gap + block width) + widths of earlier
                        ' fields + DuoLieJianJu per earlier field, and y steps down one row per
                        ' ypk2. Example: field widths 80 and 100 with DuoLieJianJu 10 put field 1
                        ' at 90 px into its block.
                        labelX.Location = New Point(JXTxtLeft + LieShu2 * (JXTxtJianLeft + JXLinShiZongWidth) + ypk + DuoLieJianJu * ihj, JXTxtTop + ypk2 * (JXTxtJianTop + JXHeightArr(ihj)))
                        ypk = ypk + JXWidthArr(ihj)
                        labelX.BackColor = Color.Transparent
                        ' The data cell background is ST168 when ST164 is 0, otherwise
                        ' transparent.
                        If ST164 = 0 Then
                            labelX.BackColor = ST168
                        End If
                        ' Every generated label shares these three mouse handlers and the
                        ' ContextMenuStrip1 menu.
                        AddHandler labelX.MouseDown, AddressOf JX_MouseDown
                        AddHandler labelX.MouseMove, AddressOf JX_MouseMove
                        AddHandler labelX.MouseUp, AddressOf JX_MouseUp
                        Panel1.Controls.Add(labelX)
                    Next
                    ' Wrapping sets LieShu2 to -1 so that the increment below lands on column 0 of
                    ' the next row. Example: with LieShu 3, entries 0, 1 and 2 fill row 0 and
                    ' entry 3 goes to row 1, column 0.
                    If LieShu2 = LieShu - 1 Then
                        LieShu2 = -1
                        ypk2 = ypk2 + 1
                    End If
                    LieShu2 = LieShu2 + 1
                Next
            Else
                ' This mode fills the grid column by column, and each column holds MeiLieXianShi
                ' entries, the ceiling of MeiPingXianShi / LieShu. The real quotient equals the
                ' integer quotient only when the division is exact. Example: 10 entries in 3
                ' columns gives 3.33 versus 3, so 4 per column; 9 in 3 gives 3.
                If MeiPingXianShi / LieShu = MeiPingXianShi \ LieShu Then
                    MeiLieXianShi = MeiPingXianShi / LieShu
                Else
                    MeiLieXianShi = MeiPingXianShi \ LieShu + 1
                End If
                For jkyi = 0 To MeiPingXianShi - 1 '显示每个人
                    If xhBool = True Then
                        xhInt = xhInt + 1
                    End If
                    XianShiArr = Split(ChouJiangMingDanArr(Int(Rnd() * (UBound(ChouJiangMingDanArr) + 1))), "÷≡√")
                    If ST172 = 0 Then '如果表头 0显示 1不显示
                        ypk = 0
                        ' Here ypk2 is 0 at the top of each column, so the header titles appear
                        ' above every column.
                        If ypk2 = 0 Then '如果是第0行
                            For ihj = 0 To UBound(zdArr)
                                Dim labelX As New Label
                                labelX.Name = "JXTit_" & jkyi & "_" & ihj
                                labelX.ForeColor = ST173
                                labelX.Font = JXTxtFont
                                labelX.Text = JXMaxTitArr(ihj)
                                labelX.AutoSize = False
                                labelX.Width = JXWidthArr(ihj)
                                labelX.Height = JXHeightArr(ihj)
                                labelX.ContextMenuStrip = ContextMenuStrip1
                                If IsDBNull(JiangXiangTxtAgentArr(DangQianJiangXiang)) Then
                                    labelX.TextAlign = ContentAlignment.MiddleLeft
                                ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "左对齐" Then
                                    labelX.TextAlign = ContentAlignment.MiddleLeft
                                ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "右对齐" Then
                                    labelX.TextAlign = ContentAlignment.MiddleRight
                                ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "居中对齐" Then
                                    labelX.TextAlign = ContentAlignment.MiddleCenter
                                Else
                                    labelX.TextAlign = ContentAlignment.MiddleLeft
                                End If
                                If JXTxtLeft = 999999999 Then
                                    JXTxtLeft = (Me.Width - ((JXLinShiZongWidth + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                                End If
                                labelX.Location = New Point(JXTxtLeft + LieShu2 * (JXTxtJianLeft + JXLinShiZongWidth) + ypk + DuoLieJianJu * ihj, JXTxtTop - (JXTxtJianTop + JXHeightArr(ihj)))
                                ypk = ypk + JXWidthArr(ihj)
                                labelX.BackColor = Color.Transparent
                                If ST169 = 0 Then
                                    labelX.BackColor = ST170
                                End If
                                AddHandler labelX.MouseDown, AddressOf JX_MouseDown
                                AddHandler labelX.MouseMove, AddressOf JX_MouseMove
                                AddHandler labelX.MouseUp, AddressOf JX_MouseUp
                                Panel1.Controls.Add(labelX)
                            Next
                        End If
                    End If
                    ypk = 0
                    For ihj = 0 To UBound(zdArr)
                        Dim labelX As New Label
                        labelX.Name = "JX_" & jkyi & "_" & ihj
                        labelX.ForeColor = JXTxtColor
                        labelX.Font = JXTxtFont
                        If xhBool = True Then
                            If ihj = 0 Then
                                labelX.Text = xhQStr & Bu0(xhInt, xhFormat) & xhHStr
                            Else
                                labelX.Text = XianShiArr(ihj)
                            End If
                        Else
                            labelX.Text = XianShiArr(ihj)
                        End If
                        labelX.AutoSize = False
                        labelX.Width = JXWidthArr(ihj)
                        labelX.Height = JXHeightArr(ihj)
                        labelX.ContextMenuStrip = ContextMenuStrip1
                        If IsDBNull(JiangXiangTxtAgentArr(DangQianJiangXiang)) Then
                            labelX.TextAlign = ContentAlignment.MiddleLeft
                        ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "左对齐" Then
                            labelX.TextAlign = ContentAlignment.MiddleLeft
                        ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "右对齐" Then
                            labelX.TextAlign = ContentAlignment.MiddleRight
                        ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "居中对齐" Then
                            labelX.TextAlign = ContentAlignment.MiddleCenter
                        Else
                            labelX.TextAlign = ContentAlignment.MiddleLeft
                        End If
                        If JXTxtLeft = 999999999 Then
                            JXTxtLeft = (Me.Width - ((JXLinShiZongWidth + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                        End If
                        labelX.Location = New Point(JXTxtLeft + LieShu2 * (JXTxtJianLeft + JXLinShiZongWidth) + ypk + DuoLieJianJu * ihj, JXTxtTop + ypk2 * (JXTxtJianTop + JXHeightArr(ihj)))
                        ypk = ypk + JXWidthArr(ihj)
                        labelX.BackColor = Color.Transparent
                        If ST164 = 0 Then
                            labelX.BackColor = ST168
                        End If
                        AddHandler labelX.MouseDown, AddressOf JX_MouseDown
                        AddHandler labelX.MouseMove, AddressOf JX_MouseMove
                        AddHandler labelX.MouseUp, AddressOf JX_MouseUp
                        Panel1.Controls.Add(labelX)
                    Next
                    ' After MeiLieXianShi entries the row returns to 0 (via -1 and the increment)
                    ' and LieShu2 moves to the next column. Example: 10 entries with 4 per column
                    ' fill columns 0, 1 and 2 with 4, 4 and 2 entries.
                    If ypk2 = MeiLieXianShi - 1 Then
                        ypk2 = -1
                        LieShu2 = LieShu2 + 1
                    End If
                    ypk2 = ypk2 + 1
                Next
            End If
        Else '如果是图片抽奖
            Dim XianShiArr() As String
            Dim LieShu2, ImgWidth, ImgHeigth, Sjs1, XYH1, jkyi As Integer
            ' Picture size comes from the current prize's settings. When the value is DBNull or an
            ' empty string, 220 is used; any other text is converted to Integer by the assignment.
            If IsDBNull(JiangXiangImgWidthArr(DangQianJiangXiang)) Then
                ImgWidth = 220
            Else
                If JiangXiangImgWidthArr(DangQianJiangXiang) = "" Then
                    ImgWidth = 220
                Else
                    ImgWidth = JiangXiangImgWidthArr(DangQianJiangXiang)
                End If
            End If

            If IsDBNull(JiangXiangImgHeightArr(DangQianJiangXiang)) Then
                ImgHeigth = 220
            Else
                If JiangXiangImgHeightArr(DangQianJiangXiang) = "" Then
                    ImgHeigth = 220
                Else
                    ImgHeigth = JiangXiangImgHeightArr(DangQianJiangXiang)
                End If
            End If
            ' Picture mode lays entries out row by row, with LieShu2 as the column and ib2 as the
            ' row; xhInt is not advanced here.
            For jkyi = 0 To MeiPingXianShi - 1 '显示每个人
                ' The random index is kept in Sjs1 so that the picture path is read from
                ' ChouJiangMingDanIMGArr at the same position as the record.
                Sjs1 = Int(Rnd() * (UBound(ChouJiangMingDanArr) + 1))
                XianShiArr = Split(ChouJiangMingDanArr(Sjs1), "÷≡√")

                Dim labelX As New Label
                Dim picBox As New PictureBox
                labelX.Name = "JX_" & jkyi & "_0"
                picBox.Name = "JXIMG_" & jkyi & "_0"
                labelX.ForeColor = JXTxtColor
                labelX.Font = JXTxtFont
                ' With serial numbers on, the caption uses field 1 and its measured height,
                ' skipping field 0 as the text mode does.
                If xhBool = True Then
                    labelX.Text = XianShiArr(1)
                    XYH1 = JXHeightArr(1)
                Else
                    labelX.Text = XianShiArr(0)
                    XYH1 = JXHeightArr(0)
                End If
                labelX.AutoSize = False
                labelX.Width = ImgWidth
                labelX.Height = XYH1
                labelX.ContextMenuStrip = ContextMenuStrip1
                ' Caption alignment works as in text mode but on the top edge, and falls back to
                ' TopCenter.
                If IsDBNull(JiangXiangTxtAgentArr(DangQianJiangXiang)) Then
                    labelX.TextAlign = ContentAlignment.TopCenter
                ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "左对齐" Then
                    labelX.TextAlign = ContentAlignment.TopLeft
                ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "右对齐" Then
                    labelX.TextAlign = ContentAlignment.TopRight
                ElseIf JiangXiangTxtAgentArr(DangQianJiangXiang) = "居中对齐" Then
                    labelX.TextAlign = ContentAlignment.TopCenter
                Else
                    labelX.TextAlign = ContentAlignment.TopCenter
                End If

                picBox.Width = ImgWidth
                picBox.Height = ImgHeigth

                Try
                    ' The stored path is appended directly to Application.StartupPath, so it must
                    ' begin with a path separator. Copying into a new Bitmap and then disposing
                    ' the loaded Image releases the file, which Image.FromFile keeps open until
                    ' disposal.
                    Dim b As Image = System.Drawing.Image.FromFile(Application.StartupPath & ChouJiangMingDanIMGArr(Sjs1))
                    Dim bp As Bitmap = New Bitmap(b)
                    b.Dispose()
                    picBox.Image = bp     '直接载入图片
                Catch ex As Exception
                    ' If the entry's picture can't be loaded, error.png from the program folder is
                    ' shown instead. If that also fails, the PictureBox stays without an image.
                    Try
                        picBox.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/images/sys/error.png")
                    Catch ex2 As Exception

                    End Try
                End Try
                ' Each pass overwrites these form-level fields, so after the loop they hold the
                ' size of the last PictureBox, which is ImgWidth by ImgHeigth.
                LinShiJXIMGWidth = picBox.Width
                LinShiJXIMGHeight = picBox.Height

                ' Auto-centring uses the picture width as the block width. Example: Me.Width 1000,
                ' pictures 220 wide, JXTxtJianLeft 20 and LieShu 4 give (1000 - (240*4 - 20)) / 2
                ' = 30.
                If JXTxtLeft = 999999999 Then
                    JXTxtLeft = (Me.Width - ((picBox.Width + JXTxtJianLeft) * LieShu - JXTxtJianLeft)) / 2
                End If


                ' A setting of "0" shows the caption 10 px below the picture and adds its height
                ' XYH1 to the row pitch. The offset (picBox.Width - labelX.Width) / 2 is 0 because
                ' both widths equal ImgWidth. Any other value hides the caption, which is still
                ' added to Panel1 under its name.
                If JiangXiangImgXianShiNameArr(DangQianJiangXiang) = "0" Then
                    picBox.Location = New Point(JXTxtLeft + LieShu2 * (JXTxtJianLeft + picBox.Width), JXTxtTop + ib2 * (JXTxtJianTop + picBox.Height + XYH1))
                    labelX.Location = New Point(JXTxtLeft + LieShu2 * (JXTxtJianLeft + picBox.Width) + (picBox.Width - labelX.Width) / 2, JXTxtTop + ib2 * (JXTxtJianTop + picBox.Height + XYH1) + picBox.Height + 10)
                Else
                    picBox.Location = New Point(JXTxtLeft + LieShu2 * (JXTxtJianLeft + picBox.Width), JXTxtTop + ib2 * (JXTxtJianTop + picBox.Height))
                    labelX.Visible = False
                End If
                labelX.BackColor = Color.Transparent
                picBox.BackColor = Color.Transparent
                picBox.ContextMenuStrip = ContextMenuStrip1
                ' A DBNull or unknown scaling setting falls back to Zoom; the three named settings
                ' select stretch, top-left crop and centred crop.
                If IsDBNull(JiangXiangImgFangShiArr(DangQianJiangXiang)) Then
                    picBox.SizeMode = PictureBoxSizeMode.Zoom
                ElseIf JiangXiangImgFangShiArr(DangQianJiangXiang) = "固定尺寸" Then
                    picBox.SizeMode = PictureBoxSizeMode.StretchImage
                ElseIf JiangXiangImgFangShiArr(DangQianJiangXiang) = "原始图片裁切" Then
                    picBox.SizeMode = PictureBoxSizeMode.Normal
                ElseIf JiangXiangImgFangShiArr(DangQianJiangXiang) = "原始图片居中裁切" Then
                    picBox.SizeMode = PictureBoxSizeMode.CenterImage
                Else
                    picBox.SizeMode = PictureBoxSizeMode.Zoom
                End If

                AddHandler picBox.MouseDown, AddressOf JX_MouseDown
                AddHandler picBox.MouseMove, AddressOf JX_MouseMove
                AddHandler picBox.MouseUp, AddressOf JX_MouseUp
                ' The picture is added before its caption, and the same handlers are wired to
                ' both.
                Panel1.Controls.Add(picBox)
                AddHandler labelX.MouseDown, AddressOf JX_MouseDown
                AddHandler labelX.MouseMove, AddressOf JX_MouseMove
                AddHandler labelX.MouseUp, AddressOf JX_MouseUp
                Panel1.Controls.Add(labelX)
                ' Rows wrap after LieShu pictures, as in the single-row text mode, and ib2
                ' advances to the next row.
                If LieShu2 = LieShu - 1 Then
                    LieShu2 = -1
                    ib2 = ib2 + 1
                End If
                LieShu2 = LieShu2 + 1
            Next
        End If
    End Sub
    '----------------------------------------
#Region "单排设置"
#End Region
End Class
